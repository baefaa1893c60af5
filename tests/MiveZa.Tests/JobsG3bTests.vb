Imports System.IO

''' <summary>
''' Group 3's jobs that had no test, taken from the end of its survey (finance reports, approval, Paytm, bank
''' master and statements, deposit slips, bank reconciliation), each opened as the program opens it, on rows the
''' test makes. The Home helpers are JobsG4Tests'.
''' </summary>
Public Class JobsG3bTests

    Public Sub New()
        MiveZa.global1.SetConnections()
    End Sub

    ''' <summary>A batch of centre HY for class 09 with one enrolment that owes part of its fee.</summary>
    Private Shared Function BatchWithDues(prefix As String, ByRef eno As String) As String
        eno = JobsG4Tests.Student()
        Dim batch = prefix & eno.Substring(eno.Length - 8)
        Exec("INSERT INTO AdminBatches (CentreCode, ProgramCode, Years, BatchName) VALUES ('HY', 'P101', '2026', @p0)", batch)
        Exec("UPDATE enrollment SET batchcode = @p0 WHERE eno = @p1", batch, eno)
        Return batch
    End Function

    ''' <summary>Chooses centre HY and class 09 as the user does (the batches load when the class box is left).</summary>
    Private Shared Sub ChooseBatch(f As Form, batch As String)
        Find(Of ComboBox)(f, "cmbcentre").Text = "HY"
        Dim cls = Find(Of ComboBox)(f, "cmbclass")
        cls.SelectedItem = "09"
        JobsG4Tests.Raise(cls, "OnLostFocus", EventArgs.Empty)
        Dim batches = Find(Of ComboBox)(f, "cmbbatch")
        Assert.Contains(batch, batches.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        batches.SelectedItem = batch
    End Sub

    <Fact>
    Public Sub DemandNoteMegacosmPrintsWhatTheBatchStillOwes()
        Dim eno As String = Nothing
        Dim batch = BatchWithDues("HY-D", eno)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate) VALUES (@p0, 'TF', 50000, 0, @p1)", eno, Today.AddDays(10))
        JobsG4Tests.Payment(eno, eno & "D1", "DD", 20000)
        Dim f = JobsG4Tests.Open("DemandNoteMegacosmToolStripMenuItem")
        Dim pdf = Path.GetTempPath() & batch & "_DemandNote.pdf"
        If File.Exists(pdf) Then File.Delete(pdf)
        ChooseBatch(f, batch)
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Assert.Matches(eno & ".*Asha Nair.*50000.*20000.*30000", PdfText(pdf))
    End Sub

    <Fact>
    Public Sub TaxDifferenceDemandPrintsTheBatchsDifferences()
        Dim eno As String = Nothing
        Dim batch = BatchWithDues("HY-X", eno)
        JobsG4Tests.Payment(eno, eno & "X1", "DD", 11500, instax:=15)
        Dim owed = Scalar("SELECT difference FROM strdt1 WHERE enrollmentno = @p0", eno)
        Dim f = JobsG4Tests.Open("STDifferenceDemandToolStripMenuItem")
        Dim pdf = Path.GetTempPath() & batch & "_strd.pdf"
        If File.Exists(pdf) Then File.Delete(pdf)
        ChooseBatch(f, batch)
        Find(Of Button)(f, "Button3").PerformClick()
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Assert.Matches(eno & ".*Asha Nair.* " & CDec(owed).ToString("0"), PdfText(pdf))
    End Sub

    <Fact>
    Public Sub ApprovalScreenDeniesTheSheetWithItsReason()
        Dim regno = "26HY05" & DateTime.Now.ToString("MMddHHmmssfff")
        MiveZa.global1.SetConnections()
        Exec("INSERT INTO registration (regno, candidatename, regcentre) VALUES (@p0, 'Kavya Iyer', 'HY')", regno)
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, batch, say, raisedby, raisedon, formdate) " &
             "VALUES (@p0, 'Waiting for L1 Approval', 'HY', 'P101', 'HYP101FP1', 'HY-P101-26-A', '2027', '10002', NOW(), CURDATE())", regno)
        ' The seeded user has no approval rights (sp_Egetspls), which Home needs to enable the menu.
        JobsG4Tests.Open("ManagerToolStripMenuItem", approver:="L1,L2")
        Dim split = Function(n As String) CType(Shell().Controls.Find(n, True)(0), SplitContainer)
        Dim list = split("SplitContainer1").Panel1.Controls.OfType(Of MiveZa.enrapp)().Single()
        Dim grid = Find(Of DataGridView)(list, "dgschol1")
        Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno)
        list.GetType().GetMethod("dgschol1_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(list, {grid, New DataGridViewCellEventArgs(10, row.Index)})
        Pump()
        Dim approval = split("SplitContainer2").Panel2.Controls.OfType(Of MiveZa.approvalscreen)().Single()
        Dim answer = AnswerInputBox("Denial Request", "Scholarship not eligible")
        Find(Of Button)(approval, "Button2").PerformClick()
        answer.Stop()
        Dim sheet = Query("SELECT status, reason FROM feecalcrequest WHERE regno = @p0", regno)
        Assert.Equal("Denied", sheet.Rows(0)("status").ToString())
        Assert.Equal("Scholarship not eligible", sheet.Rows(0)("reason").ToString())
    End Sub

End Class

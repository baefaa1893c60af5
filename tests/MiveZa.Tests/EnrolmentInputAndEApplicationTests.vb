Imports System.Reflection

''' <summary>
''' Jobs that had no test: the new-enrolment input screen's enrolled and
''' name-correction branches, the pending form's reasons, and eApplication's bank list, each opened as the
''' program opens it.
''' </summary>
Public Class EnrolmentInputAndEApplicationTests

    ''' <summary>A registration of centre HY, class 9, selected in its test; its 19-character number.</summary>
    Private Shared Function NewRegistration() As String
        Ui.SignIn()
        Return Fixtures.NewRegistration("S", "F", "Meena Devi Iyer", "Raman Iyer", "9876500033", "meena@example.com", "3 Lake View", "Telangana::TS")
    End Function

    ''' <summary>An enrolled registration is refused with its enrolment number; while a payment of it has no
    ''' receipt, its dues open in the fee calculator to edit the payments.</summary>
    <Fact>
    Public Sub EnrolledRegistrationIsRefusedOrOpensItsPaymentsWhileAReceiptIsMissing()
        Dim regno = NewRegistration()
        Dim eno = NewEnrolment(regno, "HY26", "S")
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount, receiptno) VALUES (@p0, @p0, 'DD', '730001', CURDATE(), 23600, 'RT-73')", eno)
        Exec("INSERT INTO dues (eno, feehead, feecategory, favour, amount, strate, duedate, mode, status) " &
             "VALUES (@p0, 'CF', 'Course Fee', 'FL', 20000, 18, CURDATE(), 'DD', 'Due')", eno)
        Try
            Dim scr = EnterRegistration(regno)
            Assert.Contains("Already enrolled with enrollment number " & eno, Ui.Messages)
            Assert.Equal("", Find(Of TextBox)(scr, "tregno").Text)
            Exec("UPDATE payments SET receiptno = NULL WHERE eno = @p0", eno)
            Find(Of TextBox)(scr, "tregno").Text = regno
            Ui.Pump()
            Dim fees = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.feecalc3)().Single()
            Dim rows = Find(Of DataGridView)(fees, "dgschol").Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow) _
                .Select(Function(r) r.Cells(1).Value & " " & r.Cells(6).Value).ToList()
            Assert.Equal({"Course Fee 20000"}, rows)
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>Name correction request opens the request on the registration with its name in parts.</summary>
    <Fact>
    Public Sub NameCorrectionRequestOpensOnTheRegistrationsNameParts()
        Dim regno = NewRegistration()
        Try
            Dim scr = EnterRegistration(regno)
            Find(Of Button)(scr, "Button5").PerformClick()
            Ui.Pump()
            Dim f = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.NameChange)().Single()
            Assert.Equal(regno, Find(Of TextBox)(f, "t_regno").Text)
            Assert.Equal({"Meena", "Devi", "Iyer"}, {"Lfirstname", "Lmidname", "Llastname"}.Select(Function(n) Find(Of Label)(f, n).Text).ToArray())
        Finally
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>The pending form offers the reasons for pending; a form saved with a reason and no fee
    ''' plan is marked for that reason's correction.</summary>
    <Fact>
    Public Sub PendingFormWithAReasonMarksTheRequestForItsCorrection()
        Dim regno = NewRegistration()
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = EnterRegistration(regno)
            Dim prog = Find(Of ComboBox)(scr, "cmbprog")
            prog.Text = "1001"
            Ui.Pump()
            Find(Of Button)(scr, "Button2").PerformClick()
            Ui.Pump()
            Dim form = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escrren3)().Single()
            Dim reason = Find(Of ComboBox)(form, "cmbreason")
            Assert.Equal(Query("SELECT reason FROM pendingreasons ORDER BY sortorder, reason").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray(),
                         reason.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
            reason.SelectedItem = "Test result not found"
            Find(Of TextBox)(form, "treason").Text = "Result awaited"
            Find(Of TextBox)(form, "t_ndds").Text = "1"
            Find(Of TextBox)(form, "t_vdds").Text = "20000"
            Find(Of ComboBox)(form, "cmbay").Text = Find(Of ComboBox)(scr, "cmbay").Text
            Find(Of Button)(form, "Button1").PerformClick()
            Ui.Pump()
            Dim row = Query("SELECT reason, remark, etmflag, efmflag, ddvalue FROM pendingenr WHERE regno = @p0", regno).Rows
            Assert.True(row.Count = 1, String.Join(" | ", Ui.Messages))
            Assert.Equal("Test result not found,Result awaited|TRE,|1|0|20000", String.Join("|", row(0).ItemArray))
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
    End Sub

    ''' <summary>eApplication's bank box lists the banks when entered, and X closes the screen.
    ''' (Home's eApplication item is hidden and disabled in its designer, so the screen is opened as Home would.)</summary>
    <Fact>
    Public Sub EApplicationListsTheBanksAndCloses()
        Ui.SignIn()
        Dim answer = AnswerInputBox("e Registration ID", Unique("EA"))
        Dim f As New MiveZa.eApplication
        Try
            f.Show()
            Ui.Pump()
            Dim bank = Find(Of ComboBox)(f, "cbank")
            f.GetType().GetMethod("cbank_Enter", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {bank, EventArgs.Empty})
            Assert.Equal(Query("SELECT bankname FROM banks ORDER BY bankname").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray(),
                         bank.Items.Cast(Of Object).Select(Function(o) o.ToString()).ToArray())
            Find(Of Button)(f, "Button1").PerformClick()
            Assert.True(f.IsDisposed)
        Finally
            answer.Stop()
            f.Dispose()
        End Try
    End Sub

    ''' <summary>An eApplication with an incomplete previous attempt (flag RR) stops the load, and neither register button
    ''' is left to click.</summary>
    <Fact>
    Public Sub EApplicationWithAnIncompleteAttemptLeavesNothingToRegister()
        Ui.SignIn()
        Dim app = Unique("EA")
        Exec("INSERT INTO eapplications (eappsno, username, programcode, testcentre, testdate, scheduleid, flag) VALUES (@p0, @p0, '1001', '101', '2027-01-10', 1, 'RR')", app)
        Dim answer = AnswerInputBox("e Registration ID", app)
        Dim f As New MiveZa.eApplication
        Try
            f.Show()
            Ui.Pump()
            Assert.Contains("Incomplete previous attempt found.", Messages)
            Assert.False(Find(Of Button)(f, "Button2").Enabled)
            Assert.False(Find(Of Button)(f, "Button3").Enabled)
        Finally
            answer.Stop()
            f.Dispose()
        End Try
    End Sub

End Class

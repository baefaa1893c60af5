' Opens a student's enrolment screen in the Eform1 shell, after signing in with the centre set to
' HY, and drives two of its menus. The Bank MIS Vs Payments screen (Insids1) sets the student's
' NEFT payments against neftdetails rows. Collect Additional (Additional) stores a cash
' collection, or an NEFT collection whose transaction is picked on a second screen. Results are
' read from the hosted controls by type name, from grids and collected messages, and from payments
' or neftdetails through a connection on global1.CN1. Each test closes the shell in Finally, so a
' failed assertion does not leave it open.
Imports System.Data.SqlClient

''' <summary>
''' enrscr1's menus open the screens Bank MIS Vs Payments (Insids1) and
''' Collect Additional (Additional), hosted in the Eform1 shell as Home's enrolment edit hosts them.
''' </summary>
Public Class BankMisAndCollectAdditionalTests

    ''' <summary>Shows the shell (its default instance, which the screens use) with enrscr1 in it.</summary>
    Private Shared Function OpenEnrolment(eno As String) As MiveZa.enrscr1
        Ui.SignIn()
        ' The current centre is set after sign-in and before the enrolment opens.
        MiveZa.global1.current_centre = "HY"
        Return Fixtures.OpenEnrolment(eno, eno)
    End Function

    <Fact>
    Public Sub BankMisVsPaymentsListsTheNeftPaymentsOfTheEnrolmentAgainstTheBankReceipts()
        Dim eno = "FB" & DateTime.Now.ToString("HHmmssfff")
        Ui.SignIn()
        Exec("INSERT INTO neftdetails (regno, amount, received) VALUES (@p0, 2500, 1)", eno)
        ' The payment's insno is the neftdetails row's slno as text, which is what lets this
        ' payment be matched to that bank receipt.
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount) SELECT @p0, @p0, 'NEFT', CAST(MAX(slno) AS CHAR), CURDATE(), 2500 FROM neftdetails WHERE regno = @p0", eno)
        ' This payment's insno has no neftdetails row, so it must be listed as "Not in bank MIS".
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, amount) VALUES (@p0, @p0, 'NEFT', '999999999', CURDATE(), 700)", eno)
        Dim enr = OpenEnrolment(eno)
        Try
            Click(enr, "BankMISVsPaymentsToolStripMenuItem")
            Dim host = Pane(enr.Parent.FindForm(), "SplitContainer2", False)
            Assert.Equal("Insids1", host.Controls(0).GetType().Name)
            Dim grid = CType(host.Controls.Find("dgschol1", True)(0), DataGridView)
            ' Statuses are sorted, so the assertion holds whatever order the grid lists them in.
            Dim status = grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("status").Value)).OrderBy(Function(s) s).ToList()
            Assert.Equal({"Matched", "Not in bank MIS"}, status)
        Finally
            enr.Parent.FindForm().Close()
        End Try
    End Sub

    <Fact>
    Public Sub CollectAdditionalStoresACashCollectionOfTheEnrolmentWithAReceipt()
        Dim eno = "FB" & DateTime.Now.ToString("HHmmssfff")
        Dim enr = OpenEnrolment(eno)
        Try
            Click(enr, "CollectAdditionalToolStripMenuItem")
            Dim add = Pane(enr.Parent.FindForm(), "SplitContainer1", True).Controls(0)
            Assert.Equal("Additional", add.GetType().Name)
            ' The first company and category are taken whatever they are; only the amount and the
            ' CASH mode are checked below.
            Find(Of ComboBox)(add, "cmbco").SelectedIndex = 0
            Find(Of ComboBox)(add, "cmbcat").SelectedIndex = 0
            Find(Of TextBox)(add, "tamount").Text = "1500"
            Find(Of ComboBox)(add, "cmbmode").SelectedItem = "CASH"
            Find(Of Button)(add, "bend").PerformClick()
            Ui.Pump()
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Collected. Receipt No. RT"))
            Using cn As New SqlConnection(CStr(MiveZa.global1.CN1))
                cn.Open()
                ' Exactly one CASH payment of 1500 must exist for this enrolment, so the click
                ' stored one collection, not zero or two.
                Dim cmd As New SqlCommand("SELECT COUNT(*) FROM payments WHERE eno = @eno AND mode = 'CASH' AND amount = 1500", cn)
                cmd.Parameters.AddWithValue("@eno", eno)
                Assert.Equal(1, CInt(cmd.ExecuteScalar()))
            End Using
        Finally
            enr.Parent.FindForm().Close()
        End Try
    End Sub

    <Fact>
    Public Sub CollectAdditionalByNeftTakesTheTransactionChosenOnTheNeftScreen()
        Dim eno = "FB" & DateTime.Now.ToString("HHmmssfff")
        Ui.SignIn()
        ' The transaction is recorded but not yet received, with txnno "UTR" plus the enrolment
        ' number, so the NEFT screen can offer it.
        Exec("INSERT INTO neftdetails (regno, amount, txnno, category, recorddt, received) VALUES (@p0, 2000, @p1, 'Course Fee', NOW(), 0)", eno, "UTR" & eno)
        Dim enr = OpenEnrolment(eno)
        Try
            Click(enr, "CollectAdditionalToolStripMenuItem")
            Dim add = Pane(enr.Parent.FindForm(), "SplitContainer1", True).Controls(0)
            Find(Of ComboBox)(add, "cmbco").SelectedIndex = 0
            Find(Of ComboBox)(add, "cmbcat").SelectedIndex = 0
            Find(Of TextBox)(add, "tamount").Text = "2000"
            Find(Of ComboBox)(add, "cmbmode").SelectedItem = "NEFT"
            ' Choosing NEFT opens the NEFT screen in SplitContainer2; Pump lets it load before its
            ' grid is read.
            Ui.Pump()
            Dim neft = Pane(enr.Parent.FindForm(), "SplitContainer2", False).Controls(0)
            Assert.Equal("NEFT", neft.GetType().Name)
            Dim grid = Find(Of DataGridView)(neft, "dgschol")
            Assert.Equal("UTR" & eno, CStr(grid.Item(1, 0).Value))
            grid.Item(2, 0).Value = True
            ' Button2 takes the ticked transaction back to Additional. Its pane must then be empty
            ' and tinsno filled before bend is clicked.
            Find(Of Button)(neft, "Button2").PerformClick()
            Ui.Pump()
            Assert.Equal(0, Pane(enr.Parent.FindForm(), "SplitContainer2", False).Controls.Count)
            Assert.NotEqual("", Find(Of TextBox)(add, "tinsno").Text)
            Find(Of Button)(add, "bend").PerformClick()
            Ui.Pump()
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Collected. Receipt No. RT"))
            Using cn As New SqlConnection(CStr(MiveZa.global1.CN1))
                cn.Open()
                ' The payment's insno is joined back to slno as text, and the used-for remark must
                ' then be the enrolment number.
                Dim cmd As New SqlCommand("SELECT n.usedforremark FROM neftdetails n JOIN payments p ON p.insno = CAST(n.slno AS CHAR) WHERE p.eno = @eno AND p.mode = 'NEFT'", cn)
                cmd.Parameters.AddWithValue("@eno", eno)
                Assert.Equal(eno, CStr(cmd.ExecuteScalar()))
            End Using
        Finally
            enr.Parent.FindForm().Close()
        End Try
    End Sub

End Class

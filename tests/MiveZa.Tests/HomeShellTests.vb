' Checks that Home's menu items place the expected screens inside the panel Home reserves for
' them. `Hosted` returns the first control in Home's `Panel7`, which is where a clicked item's
' shell lands. The tests click an item, then look inside the shell's split-container pane for the
' screen type and the data it loaded. The transfer test writes a request straight to the database
' and moves it forward with the stored procedure, so the approval list has a forwarded row to
' show.
Imports System.Data.SqlClient

''' <summary>
''' Home's menu items open their screens: the Eform1 shell and the screens joined to Home or added to it.
''' </summary>
Public Class HomeShellTests

    ''' <summary>
    ''' `Find` searches nested controls. Indexing throws if `Panel7` is missing or empty, which
    ''' fails the test.
    ''' </summary>
    Private Shared Function Hosted(home As Form) As Control
        Return home.Controls.Find("Panel7", True)(0).Controls(0)
    End Function

    <Fact>
    Public Sub EnrollmentNewPlacesTheEnrolmentScreenInTheShell()
        Dim home = OpenHome()
        Try
            Click(home, "NewToolStripMenuItem1")
            Dim shell = Hosted(home)
            Assert.Equal("Eform1", shell.GetType().Name)
            Assert.Equal("escreen1", Pane(shell, "SplitContainer1", False).Controls(0).GetType().Name)
            Dim centres = CType(Pane(shell, "SplitContainer1", False).Controls.Find("cmbstudy", True)(0), ComboBox)
            ' The centre combo must list the signed-in user's default centre.
            Assert.Contains(MiveZa.global1.DEFAULTRCCODE, centres.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub TransferForwardListsRaisedRequestsAndApprovalListsForwardedOnes()
        Ui.SignIn()
        Using cn As New SqlConnection(CStr(MiveZa.global1.CN1))
            cn.Open()
            ' A new request in the Raised state for the user's default centre. The eno is made
            ' unique from the time down to milliseconds.
            Dim cmd As New SqlCommand("INSERT INTO transferrequest (eno, scentre, dcentre, sprog, dprog, treason, tmode, rby, ron, status) VALUES (@eno, @centre, 'C002', '1001', '1001', 'moving', 'Centre', '10001', GETDATE(), 'Raised')", cn)
            cmd.Parameters.AddWithValue("@centre", MiveZa.global1.DEFAULTRCCODE)
            cmd.Parameters.AddWithValue("@eno", "FA" & DateTime.Now.ToString("HHmmssfff"))
            cmd.ExecuteNonQuery()
        End Using
        Dim home = OpenHome()
        Try
            Click(home, "ForwardToolStripMenuItem")
            Dim list = CType(Pane(Hosted(home), "SplitContainer1", False).Controls.Find("dgschol1", True)(0), DataGridView)
            ' Only rows still Raised are taken. The last one's first cell is the id passed to the
            ' forward procedure.
            Dim rows = list.Rows.Cast(Of DataGridViewRow)().Where(Function(r) CStr(r.Cells("Status").Value) = "Raised").ToList()
            Assert.NotEmpty(rows)
            Dim id = rows.Last().Cells(0).Value.ToString()
            Using cn As New SqlConnection(CStr(MiveZa.global1.CN1))
                cn.Open()
                ' Forwards the request directly with the stored procedure, the same step the
                ' screen's forward action performs, so the approval list should then include the
                ' row.
                Dim cmd As New SqlCommand("sp_transferforward", cn) With {.CommandType = CommandType.StoredProcedure}
                cmd.Parameters.AddWithValue("@slno", id)
                cmd.Parameters.AddWithValue("@fby", "10001")
                cmd.Parameters.AddWithValue("@reason", "ok")
                cmd.ExecuteNonQuery()
            End Using
            Click(home, "ApprovalToolStripMenuItem")
            Dim approvals = CType(Pane(Hosted(home), "SplitContainer1", False).Controls.Find("dgschol1", True)(0), DataGridView)
            ' The same id must now appear in the approval list's first column.
            Assert.Contains(id, approvals.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        Finally
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ModifyTestScheduleHostsTheScheduleSearch()
        Dim home = OpenHome()
        Try
            ' login enables Corporate for the users who have it
            MenuItem(home.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, "CorporateToolStripMenuItem").Enabled = True
            Click(home, "ModifyTestScheduleToolStripMenuItem")
            Dim shell = Hosted(home)
            Assert.Equal("Schedule", shell.GetType().Name)
            Assert.Equal("ShowSched", Pane(shell, "SplitContainer1", False).Controls(0).GetType().Name)
        Finally
            home.Close()
        End Try
    End Sub

End Class

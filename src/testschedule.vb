' Windows form for looking up test schedules. The user picks a date from those returned by
' sp_tsgetdate. If DEFAULTRCCODE contains "6", the user then chooses a test name and
' Fresh/Enrolled filters and presses Go; otherwise the test name is fixed to "All" and centres
' load at once. Centres from sp_tsgetcentre1 fill cmbtest, and btnp then rebuilds the status grid
' from sp_pickstudents1, so calls must follow the order date, then centre, then btnp. All queries
' go through enrcheck or enrcheck1, which return a DataTable that is read by column position.
Imports System.Data.SqlClient
Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the date list from the first column of each returned row and resets both filters. The
    ''' centre list stays disabled until LoadTestCentres finds centres.
    ''' </summary>
    Private Sub testschedule_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmbtdate.Items.Clear()
        Dim t As DataTable
        t = enrcheck1("sp_tsgetdate")
        If t.Rows.Count > 0 Then

            For i As Short = 0 To t.Rows.Count - 1
                cmbtdate.Items.Add(t.Rows(i).Item(0).ToString)
            Next
        End If
        chkEnrolled.Checked = False
        chkFresh.Checked = False
        cmbtest.Enabled = False
    End Sub

    ''' <summary>
    ''' Runs only when both a date and a centre are chosen. It clears the other result controls
    ''' before rebuilding the counts. The panel is shown after loadstatusdg returns, even when that
    ''' method exited early.
    ''' </summary>
    Private Sub btnp_Click(sender As Object, e As EventArgs) Handles btnp.Click
        If cmbtdate.Text <> "" And cmbtest.Text <> "" Then
            sessions.Text = ""
            availroom.Text = ""
            board.Rows.Clear()
            loadstatusdg()
            Panel7.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Builds a four-row grid: Registered, Hidden, Allocated and Remaining. Columns 1 to 9 hold one
    ''' slot code each, and column 10 holds the total. The panel stays hidden while the grid is
    ''' rebuilt.
    ''' </summary>
    Private Sub loadstatusdg()
        Panel7.Visible = False
        dgstatus.Rows.Clear()
        dgstatus.Rows.Add(3)
        dgstatus.Item(0, 0).Value = "Registered"
        dgstatus.Item(0, 1).Value = "Hidden"
        dgstatus.Item(0, 2).Value = "Allocated"
        dgstatus.Item(0, 3).Value = "Remaining"
        dgstatus.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgstatus.ColumnHeadersDefaultCellStyle.BackColor = Color.Maroon
        dgstatus.RowHeadersDefaultCellStyle.BackColor = Color.Maroon
        ' Stops one short of the last column. Column indexes 1 to Count-1 receive zeros in rows 0
        ' and 1, so each slot starts at 0 before any server counts arrive.
        For int1 As Short = 0 To dgstatus.Columns.Count - 2
            dgstatus.Columns(int1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            dgstatus.Item(int1 + 1, 0).Value = 0
            dgstatus.Item(int1 + 1, 1).Value = 0
        Next
        Dim boldfont As New Drawing.Font(dgstatus.DefaultCellStyle.Font.FontFamily, 8, FontStyle.Bold)
        dgstatus.Columns.Item(0).DefaultCellStyle.Font = boldfont

        Dim dtt As New DataTable
        Dim para(4) As SqlParameter
        para(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
        para(0).Direction = ParameterDirection.Input
        ' The date text is parsed and sent as yyyy-MM-dd text. Text that cannot be read as a date
        ' raises an exception here.
        para(0).Value = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
        para(1) = New SqlParameter("@testcentre", SqlDbType.NVarChar, 10)
        para(1).Direction = ParameterDirection.Input
        ' Only the first three characters of the chosen centre entry are sent, so the entry must
        ' be at least that long.
        para(1).Value = DirectCast(cmbtest.Text.Substring(0, 3), String)

        para(2) = New SqlParameter("@flag", SqlDbType.NVarChar, 10)
        para(2).Direction = ParameterDirection.Input
        para(2).Value = DirectCast("1", String)
        para(3) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
        para(3).Direction = ParameterDirection.Input
        para(3).Value = DirectCast(cmbTestName.Text.ToString, String)

        para(4) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
        para(4).Direction = ParameterDirection.Input
        ' Mode is "All" when both boxes or neither box is checked, "Fresh" when only Fresh is
        ' checked, and "Enrolled" when only Enrolled is checked. LoadTestCentres repeats the same
        ' mapping.
        If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
            para(4).Value = DirectCast("All", String)
        ElseIf (chkFresh.Checked = True And chkEnrolled.Checked = False) Then
            para(4).Value = DirectCast("Fresh", String)
        ElseIf (chkFresh.Checked = False And chkEnrolled.Checked = True) Then
            para(4).Value = DirectCast("Enrolled", String)
        End If

        dtt.Clear()
        dtt = enrcheck("sp_pickstudents1", para)
        If dtt.Rows.Count > 0 Then
            For i As Short = 0 To dtt.Rows.Count - 1

                ' If the first column of any row contains "Error", the whole load is abandoned
                ' with a message.
                If dtt.Rows(i)(0).ToString.Contains("Error") Then
                    MsgBox("Error - Unable to process due to server busy. Try again later")
                    Exit Sub
                End If
                ' Column 2 holds a slot code from "05" to "13", which maps to grid columns 1 to 9.
                ' Column 3 holds that slot's count. For example, a row ("…", "…", "07", "15") puts
                ' 15 in column 3 of the Registered row.
                If dtt.Rows(i)(2).ToString = "05" Then
                    dgstatus.Item(1, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "06" Then
                    dgstatus.Item(2, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "07" Then
                    dgstatus.Item(3, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "08" Then
                    dgstatus.Item(4, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "09" Then
                    dgstatus.Item(5, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "10" Then
                    dgstatus.Item(6, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "11" Then
                    dgstatus.Item(7, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "12" Then
                    dgstatus.Item(8, 0).Value = dtt.Rows(i)(3).ToString
                ElseIf dtt.Rows(i)(2).ToString = "13" Then
                    dgstatus.Item(9, 0).Value = dtt.Rows(i)(3).ToString
                Else
                    ' Any other code has no slot column, so its row is skipped and the slots keep their counts.
                End If
            Next

            Dim sum As Integer = 0
            ' Adds every column from 1 to the end, including column 10, which is still 0 at this
            ' point. For example, counts of 12 and 8 give a total of 20. The cells hold strings or
            ' integers and are converted late-bound.
            For int1 As Short = 1 To dgstatus.Columns.Count - 1
                sum += dgstatus.Item(int1, 0).Value
            Next
            dgstatus.Item(10, 0).Value = sum
        Else
            MsgBox("No data to load in status")
            Exit Sub
        End If
        Panel7.Visible = True
        ' Sets Allocated to 0 and computes Remaining = Registered − (Hidden + Allocated), using
        ' Val on each cell. For example, Registered 12 with Hidden 0 gives Remaining 12. The
        ' Hidden row is then hidden from view.
        For int2 As Short = 1 To dgstatus.Columns.Count - 1
            dgstatus.Item(int2, 2).Value = 0
            dgstatus.Item(int2, 3).Value = Val(dgstatus.Item(int2, 0).Value) - (Val(dgstatus.Item(int2, 1).Value) + Val(dgstatus.Item(int2, 2).Value))
        Next
        dgstatus.Rows(1).Visible = False
    End Sub

    Private Sub cmbtdate_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbtdate.SelectedIndexChanged
        If cmbtdate.Text <> "" Then
            ' The first branch is taken when DEFAULTRCCODE contains the character "6". It enables
            ' the test name list and filters, and it leaves the centre list off until Go is
            ' pressed.
            If DEFAULTRCCODE.Contains("6") And (DEFAULTRCCODE <> "06" Or DEFAULTRCCODE <> "6") Then
                cmbTestName.Text = ""
                cmbTestName.Enabled = True
                chkEnrolled.Enabled = True
                chkFresh.Enabled = True
                cmbtest.Enabled = False
                btnGo.Enabled = True
                cmbTestName.Items.Clear()
                cmbTestName.Text = ""
                Dim dtGet As DataTable
                Dim para(0) As SqlParameter
                para(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
                para(0).Direction = ParameterDirection.Input
                para(0).Value = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
                ' Test names for the chosen date come from the first column of the
                ' sp_getTestDetails result.
                dtGet = enrcheck("sp_getTestDetails", para)
                If dtGet.Rows.Count > 0 Then
                    For i As Short = 0 To dtGet.Rows.Count - 1
                        cmbTestName.Items.Add(dtGet.Rows(i).Item(0).ToString)
                    Next
                End If
            Else
                cmbTestName.Items.Clear()
                ' The test name is set to "All" before LoadTestCentres runs. This is needed
                ' because that method does nothing while the test name is empty.
                cmbTestName.Text = "All"
                LoadTestCentres()
                cmbTestName.Enabled = False
                chkEnrolled.Enabled = False
                chkFresh.Enabled = False
                cmbtest.Enabled = True
                btnGo.Enabled = False
            End If
        End If

    End Sub

    Private Sub btnGo_Click(sender As Object, e As EventArgs) Handles btnGo.Click
        LoadTestCentres()
    End Sub

    ''' <summary>
    ''' Needs both a date and a test name. It fetches the centres for the date, the DEFAULTRCCODE
    ''' control centre, the test name and the mode. If at least one centre comes back, it enables
    ''' the centre list and both action buttons; if none do, it disables them.
    ''' </summary>
    Private Sub LoadTestCentres()
        dgstatus.DataSource = Nothing
        If cmbtdate.Text <> "" And cmbTestName.Text <> "" Then
            cmbtest.Items.Clear()
            cmbtest.Text = ""
            Dim dtt As DataTable
            Dim para(3) As SqlParameter
            para(0) = New SqlParameter("@testdate", SqlDbType.NVarChar, 20)
            para(0).Direction = ParameterDirection.Input
            para(0).Value = Convert.ToDateTime(Me.cmbtdate.Text).ToString("yyyy-MM-dd")
            para(1) = New SqlParameter("@controlcentre", SqlDbType.NVarChar, 20)
            para(1).Direction = ParameterDirection.Input
            para(1).Value = DirectCast(DEFAULTRCCODE, String)
            para(2) = New SqlParameter("@TestName", SqlDbType.NVarChar, 190)
            para(2).Direction = ParameterDirection.Input
            ' The chosen test name is sent only when DEFAULTRCCODE contains "6"; in every other
            ' case "All" is sent.
            If DEFAULTRCCODE.Contains("6") Then
                para(2).Value = DirectCast(cmbTestName.Text.ToString, String)
            Else
                para(2).Value = DirectCast("All", String)
            End If
            para(3) = New SqlParameter("@Mode", SqlDbType.NVarChar, 50)
            para(3).Direction = ParameterDirection.Input
            If (chkFresh.Checked = True And chkEnrolled.Checked = True) Or (chkFresh.Checked = False And chkEnrolled.Checked = False) Then
                para(3).Value = DirectCast("All", String)
            ElseIf (chkFresh.Checked = True And chkEnrolled.Checked = False) Then
                para(3).Value = DirectCast("Fresh", String)
            ElseIf (chkFresh.Checked = False And chkEnrolled.Checked = True) Then
                para(3).Value = DirectCast("Enrolled", String)
            End If
            dtt = enrcheck("sp_tsgetcentre1", para)
            If dtt.Rows.Count > 0 Then
                cmbtest.Enabled = True
                btnp.Enabled = True
                Button3.Enabled = True
                For i As Short = 0 To dtt.Rows.Count - 1
                    cmbtest.Items.Add(dtt.Rows(i).Item(0).ToString)
                Next
            Else
                cmbtest.Enabled = False
                btnp.Enabled = False
                Button3.Enabled = False
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class

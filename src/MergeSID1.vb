' Lets an operator look up student records by a 13- or 19-digit RegNo or ENo, collect them in a
' grid, tick one row to retain, and send its StudID as @RetainSID to sp_MergeAllSIDs. Each button
' builds SqlParameter arrays that carry DEFAULTUSER and current_centre, then passes them with a
' procedure name to enrcheck or enrcheckF, which return a DataTable. The text in the first result
' row decides between a message box and rebinding DG1. DG1 gets an unbound Retain checkbox column
' at index 0 before every bind, so bound columns start at index 1. Refresh and Delete stay
' disabled until an Add lookup has bound the grid.
Imports System.Data.SqlClient

Public Class MergeSID1

    Private ds As New DataSet()
    Private source1 As New BindingSource()
    Private tables As DataTableCollection = ds.Tables
    Dim cLeft As Integer = 1

    ''' <summary>
    ''' Sizes the four border panels from the first screen in Screen.AllScreens: 1% of its height
    ''' for Panel1 and Panel2, and 2% of its width for Panel3 and Panel4. On a 1920x1080 screen,
    ''' 1080*0.01 = 10.8 is rounded to 11 when assigned to Height, and 1920*0.02 = 38.4 becomes 38.
    ''' </summary>
    Private Sub adjustscreen()
        Dim j As System.Windows.Forms.Screen() = System.Windows.Forms.Screen.AllScreens
        Dim height As Integer
        Dim width As Integer
        height = j(0).Bounds.Height
        width = j(0).Bounds.Width
        Panel1.Height = height * 0.01
        Panel2.Height = height * 0.01
        Panel3.Width = width * 0.02
        Panel4.Width = width * 0.02
    End Sub
    ''' <summary>
    ''' Enables Merge only while the grid holds more than one row and at least one Retain box is
    ''' ticked; the loop stops at the first ticked row. EditedFormattedValue is read rather than
    ''' Value because a box just clicked is still in edit mode and its Value is not yet committed.
    ''' Load also attaches this handler to CellContentClick, so a click on the box itself runs it
    ''' twice.
    ''' </summary>
    Private Sub DG1_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles DG1.CellClick
        If (e.RowIndex >= 0 AndAlso e.ColumnIndex = 0) Then

            Dim chkall As Boolean = False
            ' Disabled first so the button ends up enabled only if the loop finds a ticked row.
            cmdMerge.Enabled = False
            If DG1.Rows.Count > 1 Then
                For Each row As DataGridViewRow In DG1.Rows
                    Dim Chk As Boolean
                    Chk = Convert.ToBoolean(row.Cells(0).EditedFormattedValue)

                    If Chk = True Then
                        chkall = True
                        cmdMerge.Enabled = True
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts with both grids hidden and Merge, Refresh and Delete disabled, so none of them can
    ''' act before a lookup has filled the grid.
    ''' </summary>
    Private Sub MergeSID1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        DG1.Visible = False
        DG2.Visible = False
        cmdMerge.Enabled = False
        cmdRefresh.Enabled = False
        cmdDelete.Enabled = False
        AddHandler DG1.CellContentClick, AddressOf DG1_CellClick
    End Sub

    ''' <summary>
    ''' Accepts input only if IsNumeric passes and it is 13 or 19 characters long. A numeric value
    ''' of any other length shows a message and jumps back to GetRegNo to prompt again. A
    ''' non-numeric value, including the empty string InputBox returns on Cancel, shows a message
    ''' and ends without prompting again.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As System.Object, e As System.EventArgs) Handles cmdAdd.Click
GetRegNo:
        Dim RegENo As String = ""
        RegENo = InputBox("Enter RegNo / ENo", "RegNo Or Eno", "")
        If IsNumeric(RegENo) Then
            If Len(RegENo) = 13 Or Len(RegENo) = 19 Then
                ' Clearing first keeps the Retain column from being added again on every lookup.
                ' Because Retain is inserted at index 0 before binding, the generated columns
                ' follow it, so table column n appears as grid column n+1.
                DG1.Columns.Clear()
                Dim dt As New DataTable
                ' Dim params(2) gives an upper bound of 2, which means three parameters.
                Dim params(2) As SqlParameter
                params(0) = New SqlParameter("@RegENo", SqlDbType.NVarChar, 25)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = RegENo

                params(1) = New SqlParameter("@UserCode", SqlDbType.NVarChar, 25)
                params(1).Direction = ParameterDirection.Input
                params(1).Value = DEFAULTUSER

                params(2) = New SqlParameter("@CentCode", SqlDbType.NVarChar, 25)
                params(2).Direction = ParameterDirection.Input
                params(2).Value = current_centre

                Dim chk As New DataGridViewCheckBoxColumn()
                chk.Name = "chkRetain"
                chk.HeaderText = "Retain"
                chk.Width = 40
                DG1.Columns.Insert(0, chk)
                dt = enrcheck("sp_MergeSID1", params)
                ' An empty result leaves the grid as it was. Otherwise table column 4 of the first
                ' row, shown as grid column 5 and then hidden, carries status text. Text with
                ' "Error:" is shown to the user and the rows are still bound; other text
                ' containing "Error" only shows Server Error; anything else binds the rows
                ' directly.
                If dt.Rows.Count > 0 Then
                    If dt.Rows(0)(4).ToString.Contains("Error") Then
                        If dt.Rows(0)(4).ToString.Contains("Error:") Then
                            MsgBox(dt.Rows(0)(4).ToString)
                            DG1.DataSource = dt
                            DG1.Enabled = True
                            DG1.Visible = True
                            cmdRefresh.Enabled = True
                            cmdDelete.Enabled = True
                            DG1.AllowUserToAddRows = False
                            DG1.Columns(1).Width = 140
                            DG1.Columns(2).Width = 80
                            DG1.Columns(3).Width = 100
                            DG1.Columns(4).Width = 280
                            DG1.Columns(5).Visible = False
                            ' Grid columns 1 to 4 are made read-only so that only the Retain box
                            ' can be edited.
                            DG1.Columns(1).ReadOnly = True
                            DG1.Columns(2).ReadOnly = True
                            DG1.Columns(3).ReadOnly = True
                            DG1.Columns(4).ReadOnly = True
                        Else
                            MsgBox("Server Error")
                        End If

                    Else
                        DG1.DataSource = dt
                        DG1.Enabled = True
                        DG1.Visible = True
                        cmdRefresh.Enabled = True
                        cmdDelete.Enabled = True
                        DG1.AllowUserToAddRows = False
                        DG1.Columns(1).Width = 140
                        DG1.Columns(2).Width = 80
                        DG1.Columns(3).Width = 100
                        DG1.Columns(4).Width = 280
                        DG1.Columns(5).Visible = False
                        DG1.Columns(1).ReadOnly = True
                        DG1.Columns(2).ReadOnly = True
                        DG1.Columns(3).ReadOnly = True
                        DG1.Columns(4).ReadOnly = True
                    End If
                End If

            Else
                If RegENo Is String.Empty Then
                    Exit Sub
                Else
                    MsgBox("Please enter a 19 digits RegNo or 13 Digits Eno")
                    GoTo GetRegNo
                End If
            End If
        Else
            MsgBox("Only Numeric values of 19 Digits RegNo or 13 Digits of Enrollment no.")
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Makes the Retain boxes act like option buttons: ticking one clears the Value of every other
    ''' row's box, so Merge and Delete normally see at most one ticked row.
    ''' </summary>
    Private Sub DG1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DG1.CellContentClick
        If e.ColumnIndex = 0 Then
            Dim i As Integer = 0
            For i = 0 To DG1.Rows.Count - 1
                If Not i = e.RowIndex Then
                    Dim rc = CType(DG1.Rows(i).Cells(0), DataGridViewCheckBoxCell)
                    rc.Value = False
                End If
            Next
        End If
    End Sub

    Private Sub cmdRefresh_Click(sender As System.Object, e As System.EventArgs) Handles cmdRefresh.Click
        cmdMerge.Enabled = False
        Dim dt As New DataTable
        Dim params(1) As SqlParameter
        params(0) = New SqlParameter("@UserCode", SqlDbType.NVarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = DEFAULTUSER

        params(1) = New SqlParameter("@CentCode", SqlDbType.NVarChar, 25)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = current_centre

        dt = enrcheck("sp_DeleteMergeSID", params)
        If dt.Rows(0)(0).ToString.Contains("Error") Then
            MsgBox("Server Error")
        Else
            DG1.DataSource = Nothing
            DG1.Visible = False
            MsgBox("Successfully Cleared")
        End If
    End Sub

    Private Sub cmdDelete_Click(sender As System.Object, e As System.EventArgs) Handles cmdDelete.Click
        cmdMerge.Enabled = False
        Dim SID As String = String.Empty
        For Each row As DataGridViewRow In DG1.Rows
            Dim isActive As Boolean
            isActive = Convert.ToBoolean(row.Cells("chkRetain").Value)
            If isActive = True Then
                ' Requires the bound result to have a column named RegENo.
                SID = row.Cells("RegENo").Value.ToString
                Dim dt As New DataTable
                Dim params(3) As SqlParameter
                params(0) = New SqlParameter("@RegENo", SqlDbType.NVarChar, 25)
                params(0).Direction = ParameterDirection.Input
                params(0).Value = SID
                params(1) = New SqlParameter("@Option", SqlDbType.NVarChar, 25)
                params(1).Direction = ParameterDirection.Input
                params(1).Value = "Delete"

                params(2) = New SqlParameter("@UserCode", SqlDbType.NVarChar, 25)
                params(2).Direction = ParameterDirection.Input
                params(2).Value = DEFAULTUSER

                params(3) = New SqlParameter("@CentCode", SqlDbType.NVarChar, 25)
                params(3).Direction = ParameterDirection.Input
                params(3).Value = current_centre

                dt = enrcheck("sp_DeleteMergeSID", params)
                If dt.Rows(0)(0).ToString.Contains("Error") Then
                    MsgBox("Server Error")
                Else
                    DG1.Columns.Clear()
                    Dim dt1 As New DataTable
                    Dim params1(1) As SqlParameter
                    params1(0) = New SqlParameter("@CentCode", SqlDbType.NVarChar, 25)
                    params1(0).Direction = ParameterDirection.Input
                    params1(0).Value = current_centre

                    params1(1) = New SqlParameter("@UserCode", SqlDbType.NVarChar, 25)
                    params1(1).Direction = ParameterDirection.Input
                    params1(1).Value = DEFAULTUSER

                    Dim chk As New DataGridViewCheckBoxColumn()
                    chk.Name = "chkRetain"
                    chk.HeaderText = "Retain"
                    chk.Width = 40
                    DG1.Columns.Insert(0, chk)
                    dt1 = enrcheckF("sp_get_MergeSID1", params1)
                    ' An empty reload means nothing is left in the grid, so it is unbound and
                    ' hidden. A first cell containing "Error" unbinds the grid but leaves it
                    ' visible.
                    If dt1.Rows.Count > 0 Then

                        If dt1.Rows(0)(0).ToString.Contains("Error") Then
                            MsgBox("Server Error")
                            DG1.DataSource = Nothing
                        Else
                            DG1.DataSource = dt1
                            DG1.Enabled = True
                            DG1.Visible = True
                            DG1.AllowUserToAddRows = False
                            DG1.Columns(1).Width = 140
                            DG1.Columns(2).Width = 80
                            DG1.Columns(3).Width = 100
                            DG1.Columns(4).Width = 280
                            DG1.Columns(1).ReadOnly = True
                            DG1.Columns(2).ReadOnly = True
                            DG1.Columns(3).ReadOnly = True
                            DG1.Columns(4).ReadOnly = True
                        End If
                    Else
                        DG1.DataSource = Nothing
                        DG1.Visible = False
                    End If
                    ' The grid now holds new, unticked rows (Mono ends a loop over rows rebound under it).
                    Exit For
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' Takes the StudID of the ticked row. If several rows are ticked, the last one in grid order
    ''' wins. If none is ticked, SID stays empty and a prompt is shown instead of calling the
    ''' server.
    ''' </summary>
    Private Sub cmdMerge_Click(sender As System.Object, e As System.EventArgs) Handles cmdMerge.Click
        Dim SID As String = String.Empty
        Dim i As Integer = 0
        For Each row As DataGridViewRow In DG1.Rows
            Dim isActive As Boolean
            isActive = Convert.ToBoolean(row.Cells("chkRetain").Value)
            If isActive = True Then
                SID = row.Cells("StudID").Value.ToString
            End If
        Next
        If Not String.IsNullOrEmpty(SID) Then
            Dim dt As New DataTable
            Dim param(2) As SqlParameter
            param(0) = New SqlParameter("@CentCode", SqlDbType.NVarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = current_centre

            param(1) = New SqlParameter("@UserCode", SqlDbType.NVarChar, 25)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = DEFAULTUSER

            param(2) = New SqlParameter("@RetainSID", SqlDbType.NVarChar, 25)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = SID

            ' Only the centre, the user and the retained StudID are sent, not the other rows. The
            ' first cell of the reply is read as status: "Error" gives Server Error, and
            ' "Mismatch" gives a date-of-birth message while keeping the grid so the numbers can
            ' be checked. Anything else hides and disables the grid.
            dt = enrcheckF("sp_MergeAllSIDs", param)
            If dt.Rows(0)(0).ToString.Contains("Error") Then
                MsgBox("Server Error")
            ElseIf dt.Rows(0)(0).ToString.Contains("Mismatch") Then
                MsgBox("Mismatch in Date of Birth. Please check the RegNo / ENo")
            Else
                DG1.DataSource = Nothing
                DG1.Enabled = False
                DG1.Visible = False

            End If
        Else
            MsgBox("Select any SID to be Retained.")
        End If
    End Sub
End Class

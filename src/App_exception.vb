' Shows the fee-calculation reasons for the current registration number and lets the user approve
' or deny the request. On load it sizes four thin border panels to Eform1's split panel. It then
' fetches the reason rows and adds each one to an owner-drawn list box, storing a brush per row in
' a parallel collection that the draw handler reads by item index. Both buttons prompt for a
' remark and send it with current_req_id to a stored procedure. On success they clear Eform1's
' panels and embed a fresh approval screen into its split container.
Imports System.Data.SqlClient
Public Class App_exception
    ''' <summary>
    ''' Holds one brush per list item in the order the items were added, so it must stay in step
    ''' with ListBox1.Items; Collection is 1-based, so item i uses colColors(1 + i).
    ''' </summary>
    Dim colColors As New Collection
    Private Sub App_exception_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Owner drawing hands all item painting to ListBox1_DrawItem, which is how the per-row
        ' colours appear.
        ListBox1.DrawMode = DrawMode.OwnerDrawFixed
        Dim h As Integer = Eform1.SplitContainer2.Panel1.Height
        Dim w As Integer = Eform1.SplitContainer2.Panel1.Width

        Dim w5 As Color = Color.Gainsboro
        Dim w6 As Color = Color.FromArgb(206, 0, 0)
        ' Panels 1 and 3 become 5 px wide strips of full panel height, and panels 2 and 4 become 5
        ' px tall strips of full panel width, all Gainsboro.
        Panel1.Size = New System.Drawing.Size(5, h)
        Panel1.BackColor = w5
        Panel2.Size = New System.Drawing.Size(w, 5)
        Panel2.BackColor = w5
        Panel3.Size = New System.Drawing.Size(5, h)
        Panel3.BackColor = w5
        Panel4.Size = New System.Drawing.Size(w, 5)
        Panel4.BackColor = w5

        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        ListBox1.Items.Clear()

        Dim dt As New DataTable
        ' Only the first column of each returned row is shown; an empty result leaves the list
        ' blank.
        dt = getfeecalcreason(current_regno)
        If dt.Rows.Count > 0 Then
            ListBox1.DrawMode = DrawMode.OwnerDrawVariable
            Dim myfont As New System.Drawing.Font("Microsoft Sans Serif", 9.75, FontStyle.Bold)
            Dim mybrush As Brush = Brushes.CadetBlue
            Dim z As Int16
            For z = 0 To dt.Rows.Count - 1 Step 1
                ' Even rows get blue and odd rows green, so rows 0, 1, 2 appear blue, green, blue.
                If ((z Mod 2) = 0) Then
                    listbox_add_Blue(dt.Rows(z).Item(0).ToString & vbCrLf)
                Else
                    listbox_add_Green(dt.Rows(z).Item(0).ToString & vbCrLf)

                End If

            Next
        End If
    End Sub
    Public Function getfeecalcreason(ByVal uname As Object) As DataTable
        Dim SqlParameters(0) As SqlParameter
        SqlParameters(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        SqlParameters(0).Direction = ParameterDirection.Input
        SqlParameters(0).Value = uname
        Dim dt As New DataTable
        dt = enrcheck("sp_getfeecalcreason", SqlParameters)
        Return dt
    End Function
    Private Sub ListBox1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ListBox1.DrawItem
        ' Draw the background
        e.DrawBackground()
        ' Draw the text of the item
        If Not (e.Index < 0 OrElse e.Index >= ListBox1.Items.Count) Then
            ' The brush is looked up by position: item 2 draws with colColors(3), the brush added
            ' just before it.
            e.Graphics.DrawString(ListBox1.Items(e.Index).ToString(), e.Font, _
                     colColors(1 + e.Index), _
                     e.Bounds, StringFormat.GenericDefault)
        End If
        ' remember to draw the focus rectangle over the selection 
        e.DrawFocusRectangle()
    End Sub

    Private Sub listbox_add_Blue(ByVal x)
        SetColorForNewRow(Brushes.Blue)
        ListBox1.Items.Add(x)
    End Sub
    Private Sub listbox_add_Green(ByVal x)
        SetColorForNewRow(Brushes.Green)
        ListBox1.Items.Add(x)
    End Sub
    ''' <summary>
    ''' Must run before the matching Items.Add so the brush lands at the same position as its item.
    ''' </summary>
    Public Sub SetColorForNewRow(ByVal MyBrush As Brush)
        colColors.Add(MyBrush)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim reason As String = ""
        ' A blank or whitespace-only remark stops here, and cancelling the InputBox also yields an
        ' empty string.
        reason = InputBox("Please enter reason for denial.", "Denial Request", "")
        If Trim(reason) = "" Then
            Exit Sub
        End If

        Dim SqlParameters(1) As SqlParameter
        SqlParameters(0) = New SqlParameter("@slno", SqlDbType.BigInt)
        SqlParameters(0).Direction = ParameterDirection.Input
        SqlParameters(0).Value = current_req_id
        SqlParameters(1) = New SqlParameter("@reason", SqlDbType.VarChar, 1000)
        SqlParameters(1).Direction = ParameterDirection.Input
        SqlParameters(1).Value = reason
        Dim dt As New DataTable
        dt = enrcheck("sp_updatefeecalct2", SqlParameters)
        ' Only the first cell of the first row is checked; an empty value or the text "Error"
        ' counts as failure.
        If dt.Rows(0).Item(0).ToString = "" Or dt.Rows(0).Item(0).ToString = "Error" Then
            MsgBox("Error in updating the status")
            Exit Sub
        Else

            ' The host panels are cleared before the approval forms are embedded into Eform1.
            clearpanel11()
            clearpanel12()
            clearpanel21()
            clearpanel22()
            current_screen = "Approval"
            With Eform1
                Dim screen__1 As Screen() = Screen.AllScreens
                Dim h As Integer = screen__1(0).Bounds.Height
                Dim w As Integer = screen__1(0).Bounds.Width
                .Panel7.Width = w
                ' Puts the splitter at four fifths of the primary screen width, for example 1920
                ' px gives 1536.
                .SplitContainer1.SplitterDistance = (w * 4 / 5)
            End With


            ' Each form is made non-top-level and borderless so it can sit inside a split panel
            ' and fill it.
            Dim newMDIChild As New enrapp
            newMDIChild.TopLevel = False
            Eform1.SplitContainer1.Panel1.Controls.Add(newMDIChild)
            newMDIChild.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            newMDIChild.Dock = DockStyle.Fill
            Eform1.ltitle.Text = "Enrollment Approval Screen"

            Dim newMDIChild1 As New enrapp1
            newMDIChild1.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(newMDIChild1)
            newMDIChild1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            newMDIChild1.Dock = DockStyle.Fill

            ' Any exception from showing the embedded forms is discarded, and the confirmation
            ' message still appears.
            Try
                newMDIChild.Show()
                newMDIChild1.Show()
            Catch ex As Exception

            End Try
            MsgBox("Request Denied.")
        End If
    End Sub

    ''' <summary>
    ''' Works like Button2_Click but calls sp_updatefeecalct3 and reports approval instead of
    ''' denial.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim reason As String = ""
        reason = InputBox("Please enter remark for Approval.", "Approve Request", "")
        If Trim(reason) = "" Then
            Exit Sub
        End If

        Dim SqlParameters(1) As SqlParameter
        SqlParameters(0) = New SqlParameter("@slno", SqlDbType.BigInt)
        SqlParameters(0).Direction = ParameterDirection.Input
        SqlParameters(0).Value = current_req_id
        SqlParameters(1) = New SqlParameter("@reason", SqlDbType.VarChar, 1000)
        SqlParameters(1).Direction = ParameterDirection.Input
        SqlParameters(1).Value = reason
        Dim dt As New DataTable
        dt = enrcheck("sp_updatefeecalct3", SqlParameters)
        ' The same first-cell check decides success, and on failure the screen stays as it is.
        If dt.Rows(0).Item(0).ToString = "" Or dt.Rows(0).Item(0).ToString = "Error" Then
            MsgBox("Error in updating the status")
            Exit Sub
        Else

            clearpanel11()
            clearpanel12()
            clearpanel21()
            clearpanel22()
            current_screen = "Approval"
            With Eform1
                Dim screen__1 As Screen() = Screen.AllScreens
                Dim h As Integer = screen__1(0).Bounds.Height
                Dim w As Integer = screen__1(0).Bounds.Width
                .Panel7.Width = w
                .SplitContainer1.SplitterDistance = (w * 4 / 5)
            End With


            Dim newMDIChild As New enrapp
            newMDIChild.TopLevel = False
            Eform1.SplitContainer1.Panel1.Controls.Add(newMDIChild)
            newMDIChild.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            newMDIChild.Dock = DockStyle.Fill
            Eform1.ltitle.Text = "Enrollment Approval Screen"

            Dim newMDIChild1 As New enrapp1
            newMDIChild1.TopLevel = False
            Eform1.SplitContainer1.Panel2.Controls.Add(newMDIChild1)
            newMDIChild1.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            newMDIChild1.Dock = DockStyle.Fill

            Try
                newMDIChild.Show()
                newMDIChild1.Show()
            Catch ex As Exception

            End Try
            MsgBox("Request Approved.")
        End If

    End Sub

End Class

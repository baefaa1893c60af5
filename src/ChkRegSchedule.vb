' Looks up schedule records for a date typed as ddMMyyyy and shows them in a grid, optionally
' filtered by the text in txtTCC. The date box uses the format text as a placeholder that is
' cleared on focus and restored when left blank. Button2 converts the date to yyyy-MM-dd, builds
' the parameters, passes them with the procedure name to global1.enrcheck, and binds the returned
' table.
Imports System.Data.SqlClient
Public Class ChkRegSchedule

    Private Sub ChkRegSchedule_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub t_testdate_GotFocus(sender As Object, e As System.EventArgs) Handles t_testdate.GotFocus
        ' Only the exact placeholder is cleared, so a date already typed survives refocusing.
        If t_testdate.Text = "ddMMyyyy" Then
            t_testdate.Text = ""
        End If
    End Sub

    Private Sub t_testdate_LostFocus(sender As Object, e As System.EventArgs) Handles t_testdate.LostFocus
        If Trim(t_testdate.Text) = "" Then
            t_testdate.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_testdate_TextChanged(sender As System.Object, e As System.EventArgs) Handles t_testdate.TextChanged

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Label3.Text = ""
        ' A blank box exits quietly, but the placeholder text is not blank, so it reaches parsing
        ' and fails there with the conversion message.
        If Not Trim(t_testdate.Text) = "" Then
            dgresult.DataSource = Nothing
            Dim dtpDebut As String = ""
            Dim myDate As Date
            Dim parsedDate As Date

            Try
                ' ParseExact with the invariant culture accepts only two-digit day, two-digit
                ' month, then four-digit year, with no separators.
                myDate = DateTime.ParseExact(Trim(t_testdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                parsedDate = Convert.ToDateTime(myDate)
                dtpDebut = parsedDate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try
            Dim parama() As SqlParameter
            Dim paramb() As SqlParameter
            Dim dtb As New DataTable
            ' Both branches call the same procedure, and @TCC is sent only when the box has text.
            If Not (txtTCC.Text.ToString() = "") Then
                ' ReDim with upper bound 1 makes two slots, indices 0 and 1.
                ReDim parama(1)
                parama(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 50)
                parama(0).Direction = ParameterDirection.Input
                parama(0).Value = dtpDebut
                parama(1) = New SqlParameter("@TCC", SqlDbType.VarChar, 50)
                parama(1).Direction = ParameterDirection.Input
                parama(1).Value = txtTCC.Text.ToString()
                dtb = global1.enrcheck("sp_checkscheduleN", parama)

            Else
                ReDim paramb(0)
                paramb(0) = New SqlParameter("@testdate", SqlDbType.VarChar, 50)
                paramb(0).Direction = ParameterDirection.Input
                paramb(0).Value = dtpDebut
                dtb = global1.enrcheck("sp_checkscheduleN", paramb)
            End If

            If dtb.Rows.Count = 0 Then
                MsgBox("No Data Available.")
            Else
                dgresult.DataSource = dtb
                ' For example, 12 rows gives "Displaying 12 records".
                Label3.Text = "Displaying " + dtb.Rows.Count.ToString() + " records"
            End If
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        Dim filename As String = ""
        ' Process.Start hands the address to the system's default handler.
        Try
            Dim url As String
            url = "http://www.coaching-centre.example/updates/sovereign/EIT-RC.rar"
            ' A failure to open the link is shown to the user.
            Process.Start(url)
        Catch ex As Exception
            filename = "Error"
            MsgBox("Unable to open the download link." & vbCrLf & ex.Message)
        End Try
    End Sub
End Class

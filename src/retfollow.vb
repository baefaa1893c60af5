' Turns a from-date and a to-date, typed as ddMMyyyy, into yyyy-MM-dd strings and passes them with
' a centre list to the sp_getinsfollow stored procedure through enrcheck. If the procedure returns
' rows, they go into interdt, clearpanel12 runs, and a borderless retfollow1 form is placed
' filling the right panel of Eform1's split container. The focus handlers only manage the
' placeholder text in the two date boxes.
Imports System.Data.SqlClient
Imports System.Globalization
Public Class retfollow

    Private Sub retfollow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The GotFocus and LostFocus handlers keep "ddMMyyyy" as a placeholder: it is cleared when the
    ''' box is entered and put back when the box is left blank.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub t_date1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Dim date1 As String = ""
        Dim date2 As String = ""
        ' The placeholder counts as non-empty, so a box left untouched passes this check and then
        ' fails parsing with the conversion message.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            If Trim(t_date1.Text) <> "" Then
                Try
                    ' ParseExact with the invariant culture accepts exactly eight digits, day
                    ' first. For example, "05032024" becomes 5 March 2024 and is sent as
                    ' "2024-03-05", which fits the 10-character parameter.
                    Dim febirthdate As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)

                    Dim date1r As Date = Convert.ToDateTime(febirthdate)
                    date1 = date1r.ToString("yyyy-MM-dd")

                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If
            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim febirthdate As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)

                    Dim date1r As Date = Convert.ToDateTime(febirthdate)
                    date2 = date1r.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If


            Dim praram(2) As SqlParameter
            praram(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            praram(0).Direction = ParameterDirection.Input
            praram(0).Value = date1


            praram(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            praram(1).Direction = ParameterDirection.Input
            praram(1).Value = date2


            praram(2) = New SqlParameter("@centres", SqlDbType.VarChar, 500)
            praram(2).Direction = ParameterDirection.Input
            ' A centres value of "*" is replaced by DEFAULTRCCODE rather than passed through.
            If CENTRES = "*" Then
                praram(2).Value = DEFAULTRCCODE
            Else
                praram(2).Value = CENTRES
            End If

            Dim dt As New DataTable
            dt = enrcheck("[sp_getinsfollow]", praram)

            ' When the procedure returns no rows, nothing is shown and no message appears.
            If dt.Rows.Count > 0 Then
                interdt = dt
                clearpanel12()
                Dim f As New retfollow1
                ' TopLevel must be False before the form is added to the panel's Controls, because
                ' Windows Forms refuses to add a top-level form as a child control.
                f.TopLevel = False
                Eform1.SplitContainer1.Panel2.Controls.Add(f)
                f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
                f.Dock = DockStyle.Fill
                f.Show()
            End If
        End If

    End Sub
End Class

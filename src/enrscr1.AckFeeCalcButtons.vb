' Two button handlers that act on current_eno: one hands it to createACK, the other looks up its
' registration number through a stored procedure, keeps it in current_regno and passes a PDF path
' in the temp folder named after it to createPdf.
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs)
        createACK(current_eno)
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs)
        Dim tdate As String = System.IO.Path.GetTempPath
        Dim nkk As Object
        Dim sp1(0) As SqlClient.SqlParameter
        sp1(0) = New SqlClient.SqlParameter("@eno", SqlDbType.NVarChar, 25)
        sp1(0).Direction = ParameterDirection.Input
        sp1(0).Value = current_eno
        Dim dt As New DataTable
        ' Only the first column of the first row is used as the registration number; an empty
        ' result shows a message and skips the PDF.
        dt = enrcheck("sp_getregno4eno", sp1)
        If dt.Rows.Count > 0 Then
            current_regno = dt.Rows(0).Item(0).ToString

            tdate = Replace(tdate, "file:\", "", 1, -1, CompareMethod.Binary)
            ' For example, temp path C:\Temp\ and registration number 123 give C:\Temp\123.pdf.
            nkk = tdate & current_regno & ".pdf"

            createPdf(nkk)

        Else
            MsgBox("No feecalculation entry found.")

        End If
    End Sub

End Class

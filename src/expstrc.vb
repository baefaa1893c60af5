' Exports rows for a date range to an Excel workbook and opens it. B_proceed_Click turns the two
' ddMMyyyy text boxes into yyyy-MM-dd strings and passes them to prepareexportc1. Any non-empty
' result goes to ExportDataToExcel, which writes Exportpayc2.xlsx in the temp folder and launches
' it. The focus handlers keep a ddMMyyyy placeholder in empty date boxes, and Button3 opens a
' fixed workbook under the temp folder.
Imports System.Data.SqlClient
Imports System.IO


Public Class expstrc

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Button3.Enabled = False
        Dim dat1 As String = ""
        Dim dat2 As String = ""

        ' Both boxes must be non-empty for any parsing; otherwise both dates stay empty strings
        ' and are passed on that way. A box still showing the ddMMyyyy placeholder counts as
        ' non-empty and fails ParseExact below.
        If (t_date1.Text <> "" And t_date2.Text <> "") Then
            If (Trim(t_date1.Text)) <> "" Then
                Try
                    ' For example 05032024 parses to 5 March 2024 and becomes 2024-03-05; any
                    ' other layout throws and ends the handler with a message.
                    Dim dd As Date = Date.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim d As DateTime = Convert.ToDateTime(dd)
                    dat1 = d.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            End If

            If (Trim(t_date2.Text)) <> "" Then
                Try
                    Dim dd As Date = Date.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    Dim d As DateTime = Convert.ToDateTime(dd)
                    dat2 = d.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Sub
                End Try
            End If
        End If

        Try

            Cursor = Cursors.WaitCursor
            Dim Table As New System.Data.DataTable
            Dim dset As New DataSet

            ' Only a table with at least one row is exported; an empty result resets the cursor
            ' and exits early.
            Table = prepareexportc1(dat1, dat2, "sp_exportpayc2")
            If Table.Rows.Count > 0 Then
                dset.Tables.Add(Table)
                ExportDataToExcel(dset, "Exportpayc2")

            Else
                Cursor = Cursors.Default
                MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                Exit Sub
            End If

            Cursor = Cursors.Default
        Catch ex As Exception
            Cursor = Cursors.Default
            MsgBox("Fill Table Error")

        End Try
    End Sub

    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)
        Dim xlsexp As New ExcelExportJ.ExcelExport

        Cursor = Cursors.WaitCursor
        Try
            Dim tempPath As String = System.IO.Path.GetTempPath

            ' GetTempPath ends with a separator, so the file name can be appended directly.
            tempPath = Replace(tempPath, "file:\", "")

            Dim str As String
            str = tempPath & FileName & ".xlsx"

            ' A previous export is removed first; if that file is locked, Delete throws and the
            ' catch below reports it without exporting.
            If System.IO.File.Exists(str) Then
                System.IO.File.Delete(str)
            End If
            xlsexp.ExportToExcel(dss, str)

            ' Opens the workbook with the program the system associates with .xlsx.
            System.Diagnostics.Process.Start(str)

        Catch eer As Exception
            MsgBox("Exc:" & eer.Message.ToString)
        Finally
        End Try
        Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim tempPath As String = System.IO.Path.GetTempPath
        tempPath = Replace(tempPath, "file:\", "")


        Dim str As String
        ' The path is fixed and not checked first; a missing file makes Process.Start throw into
        ' the catch.
        str = tempPath & "SovereignFTP\strc.xls"

        Try
            Cursor = Cursors.WaitCursor
            System.Diagnostics.Process.Start(str)
            Cursor = Cursors.Default
        Catch eer As Exception
            Cursor = Cursors.Default
            MsgBox(eer.ToString)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' This and the next three handlers keep each box either blank while focused or showing
    ''' ddMMyyyy when left empty.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub
    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

End Class

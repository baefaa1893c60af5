Namespace Global.ExcelExportJ

    ''' <summary>
    ''' Writes a DataSet to an .xlsx workbook: one sheet per table, named by the table, with the
    ''' column names as a bold header row. Errors are thrown to the caller.
    ''' </summary>
    Public Class ExcelExport

        Public Sub ExportToExcel(ByVal ds As DataSet, ByVal path As String)
            Using pkg As New OfficeOpenXml.ExcelPackage()
                Dim n As Integer = 0
                For Each dt As DataTable In ds.Tables
                    n += 1
                    Dim sname As String = If(dt.TableName = "", "Sheet" & n, dt.TableName)
                    If sname.Length > 31 Then sname = sname.Substring(0, 31)
                    If pkg.Workbook.Worksheets(sname) IsNot Nothing Then sname = "Sheet" & n
                    Dim ws As OfficeOpenXml.ExcelWorksheet = pkg.Workbook.Worksheets.Add(sname)
                    ws.Cells("A1").LoadFromDataTable(dt, True)
                    ws.Row(1).Style.Font.Bold = True
                    For c As Integer = 0 To dt.Columns.Count - 1
                        ' Dates are stored as numbers; the format shows them as dates.
                        If dt.Columns(c).DataType Is GetType(DateTime) Then ws.Column(c + 1).Style.Numberformat.Format = "dd-mm-yyyy"
                    Next
                    If ws.Dimension IsNot Nothing Then ws.Cells(ws.Dimension.Address).AutoFitColumns()
                Next
                pkg.SaveAs(New IO.FileInfo(path))
            End Using
        End Sub

    End Class

End Namespace

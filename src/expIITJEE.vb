''' <summary>
''' Export of the school details of the students registered at CENTRES between the two dates, opened as a spreadsheet.
''' </summary>
Public Class expIITJEE
    Inherits expfullcor

    Public Sub New()
        Label1.Text = "Export School Details"
    End Sub

    Protected Overrides Function ReadRows(dfrom As String, dto As String) As DataTable
        Return ExportToExcel3Param(dfrom, dto, CENTRES, "sp_expIITJEE")
    End Function

    Protected Overrides ReadOnly Property FileName As String = "SchoolDetails.xlsx"
End Class

''' <summary>
''' Corporate export of the transfer and upgrade requests raised between the two dates, opened as a spreadsheet.
''' </summary>
Public Class expupgd
    Inherits expfullcor

    Public Sub New()
        Label1.Text = "Export Transfer Details"
    End Sub

    Protected Overrides Function ReadRows(dfrom As String, dto As String) As DataTable
        Return ExportDuesdata(dfrom, dto, "sp_exportupgd")
    End Function

    Protected Overrides ReadOnly Property FileName As String = "CorFinExportTransfers.xlsx"
End Class

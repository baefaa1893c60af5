''' <summary>
''' Upload Feedetails: on open, reads the sheet named Feeplan of the chosen workbook into dbo.feeplan_temp, and sp_insertfeeplan moves the rows into the fee plans and shows the result.
''' </summary>
Public Class uploadfeeplan
    Inherits UploadResult

    Public Sub New()
        Label1.Text = "Upload Fee Details"
        lstat.Text = "Sheet name: Feeplan"
    End Sub

    Protected Overrides ReadOnly Property SheetWanted As String = "Feeplan"
    Protected Overrides ReadOnly Property StagingTable As String = "dbo.feeplan_temp"
    Protected Overrides ReadOnly Property CleanProcedure As String = "sp_cleanfeeplantemp"
    Protected Overrides ReadOnly Property InsertProcedure As String = "sp_insertfeeplan"
End Class

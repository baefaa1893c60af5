' Windows form for picking a centre, a class and a batch, then exporting that batch's data to an
' Excel workbook in the temp folder and opening it. On load, the centre list is filled from
' CENTRES. Leaving the centre or class box reloads the batch list for that pair. Button3 fetches
' the rows for all three values and passes them to ExportDataToExcel.
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class batchdet1

    Private Sub batchdet1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' CENTRES is read as a comma-separated list, so "A,B" offers A and B, while "*" offers
        ' only DEFAULTRCCODE.
        Dim sArrCentres() As String = CENTRES.Split(","c)

        Dim i As Int16

        cmbcentre.Items.Clear()
        If CENTRES = "*" Then
            cmbcentre.Items.Clear()
            cmbcentre.Items.Add(DEFAULTRCCODE)
        Else
            If sArrCentres.Length > 0 Then
                For i = 0 To sArrCentres.Length - 1
                    cmbcentre.Items.Add(sArrCentres(i).ToString)
                Next
            Else
                cmbcentre.Items.Clear()
                cmbcentre.Items.Add(DEFAULTRCCODE)
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Fires on leaving the box, not on selection, so the batch list refreshes only once both
    ''' centre and class hold text.
    ''' </summary>
    Private Sub cmbcentre_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbcentre.LostFocus
        If cmbcentre.Text <> "" And cmbclass.Text <> "" Then
            loadbatches(cmbcentre.Text, cmbclass.Text)
        End If
    End Sub

    Private Sub cmbcentre_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        cmbcentre.SelectedIndexChanged

    End Sub

    Private Sub cmbclass_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles cmbclass.LostFocus
        If cmbcentre.Text <> "" And cmbclass.Text <> "" Then
            loadbatches(cmbcentre.Text, cmbclass.Text)
        End If
    End Sub

    Private Sub cmbclass_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
        cmbclass.SelectedIndexChanged

    End Sub

    Private Sub loadbatches(ByVal centre As Object, ByVal class1 As Object)
        ' Clearing first keeps batches from an earlier centre and class pair out of the list, and
        ' an empty result leaves it empty.
        cmbbatch.Items.Clear()
        Dim dtmailist As New DataTable
        ' Upper bound 1 gives two elements, one for each parameter.
        Dim p(1) As SqlParameter
        p(0) = New SqlParameter("@centre", SqlDbType.NVarChar, 50)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = centre
        p(1) = New SqlParameter("@class", SqlDbType.NVarChar, 20)
        p(1).Direction = ParameterDirection.Input
        p(1).Value = class1

        Dim i As Int16

        dtmailist = enrcheck("[Sp_getclassbatch]", p)
        If dtmailist.Rows.Count > 0 Then
            For i = 0 To dtmailist.Rows.Count - 1
                ' Only the first column of each returned row is used as the batch text.
                cmbbatch.Items.Add(dtmailist.Rows(i).Item(0).ToString)
            Next
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        ' If any of the three boxes is blank, the click does nothing and shows no message.
        If cmbbatch.Text <> "" And cmbcentre.Text <> "" And cmbclass.Text <> "" Then
            Try
                Try
                    Dim dts As New DataSet
                    Dim dt As New DataTable

                    Dim mp(2) As SqlParameter
                    mp(0) = New SqlParameter("@centre", SqlDbType.NVarChar, 50)
                    mp(0).Direction = ParameterDirection.Input
                    mp(0).Value = cmbcentre.Text
                    mp(1) = New SqlParameter("@class", SqlDbType.NVarChar, 20)
                    mp(1).Direction = ParameterDirection.Input
                    mp(1).Value = cmbclass.Text
                    mp(2) = New SqlParameter("@batchcode", SqlDbType.NVarChar, 200)
                    mp(2).Direction = ParameterDirection.Input
                    mp(2).Value = cmbbatch.Text

                    dt = enrcheck("[Sp_getclassbatch1]", mp)

                    ' An empty result shows a notice instead of producing an empty workbook.
                    If dt.Rows.Count > 0 Then
                        ' The exporter takes a DataSet, so the single table is wrapped in one.
                        dts.Tables.Add(dt)
                        ExportDataToExcel(dts, "ExportClassBatch")
                    Else
                        MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                        Exit Sub
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
            Catch ex As Exception
                MsgBox("Fill Table Error")
                Exit Sub
            End Try
        End If
    End Sub
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)
        Dim tp As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim SBFILNAME As String
            Dim tpath As String = System.IO.Path.GetTempPath()
            tpath = Replace(tpath, "file:\", "")
            ' For example, a temp folder of C:\Temp\ and the name ExportClassBatch give
            ' C:\Temp\ExportClassBatch.xlsx, so each export reuses one file.
            SBFILNAME = tpath & FileName & ".xlsx"
            If System.IO.File.Exists(SBFILNAME) = True Then
                ' Deleting the old file first means the export never writes onto a previous run's
                ' workbook.
                System.IO.File.Delete(SBFILNAME)
            End If
            tp.ExportToExcel(dss, SBFILNAME)
            ' Opens the workbook in whatever application the system links to .xlsx files.
            Diagnostics.Process.Start(SBFILNAME)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        ' This line is reached on both success and a caught failure, so the wait cursor is always
        ' reset.
        Me.Cursor = Cursors.Default
    End Sub
End Class

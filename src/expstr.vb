' A Windows form that exports report data to an Excel workbook in the user's temp folder and then
' opens it. Two date boxes show the placeholder text ddMMyyyy while empty, and focus handlers swap
' it in and out; the export routines treat the placeholder as blank and turn a filled date from
' ddMMyyyy into yyyy-MM-dd. Button2 and Button5 run getSqlData, and Button6 runs getSqlData1. Each
' fetches a DataTable from global1 by a fixed name, wraps it in a DataSet and passes it to the
' one-argument ExportDataToExcel. B_proceed_Click instead calls global1.prepareexportu3J with the
' dates and the centre text, then uses the two-argument export.
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.IO
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.html
Imports iTextSharp.text.html.simpleparser
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Globalization
Imports ExcelExportJ

Public Class expstr

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click

    End Sub

    ''' <summary>
    ''' Clears the placeholder when the user enters the box so typing starts from empty. LostFocus
    ''' puts it back if nothing was typed, which is why every reader treats ddMMyyyy the same as
    ''' blank.
    ''' </summary>
    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        If Trim(t_date1.Text) = "ddMMyyyy" Then t_date1.Text = ""
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then t_date1.Text = "ddMMyyyy"

    End Sub

    Private Sub t_date1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    ''' <summary>
    ''' Same placeholder swap as for t_date1, applied to the To date.
    ''' </summary>
    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then t_date2.Text = ""

    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then t_date2.Text = "ddMMyyyy"

    End Sub

    ''' <summary>
    ''' Builds the date range and centre filter, fetches rows through global1.prepareexportu3J with
    ''' the stored procedure name, and exports them under the name ExportTaxdetails. A blank or
    ''' placeholder date leaves that bound as an empty string. A malformed date shows a message and
    ''' stops before any fetch.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim dAteFrom As String = ""
        Dim dAteTo As String = ""
        If Trim(t_date1.Text) <> "" And t_date1.Text <> "ddMMyyyy" Then
            Try
                ' ParseExact with the invariant culture accepts exactly day, month and year in
                ' eight digits. So 25122023 gives 25 Dec 2023 and becomes 2023-12-25 below, while
                ' 2512023 or 32122023 throws and lands in the Catch.
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteFrom = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Sub
            End Try
        ElseIf t_date1.Text = "ddMMyyyy" Then
        End If
        If Trim(t_date2.Text) <> "" And t_date2.Text <> "ddMMyyyy" Then
            Try
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteTo = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("To Date Conversion Error.")
                Exit Sub
            End Try
        ElseIf t_date2.Text = "ddMMyyyy" Then
        End If
        Dim cent As String = Trim(tcentres.Text)
        Try
            Dim dtt1 As New DataTable
            Dim dsx As New DataSet
            dtt1 = global1.prepareexportu3J(dAteFrom, dAteTo, cent, "[spn_getstrdetails]")

            ' The table goes into a DataSet because the export routines take a DataSet. An empty
            ' result shows a message instead of producing an empty workbook.
            If (dtt1.Rows.Count > 0) Then
                dsx.Tables.Add(dtt1)
                ExportDataToExcel(dsx, "ExportTaxdetails")
            Else
                MsgBox("No data is available for your request parameters", vbInformation)
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Writes the DataSet to the temp folder as FileName.xlsx and opens it. The cursor is set to
    ''' wait here and reset after the Try, so it returns to default even when the export fails,
    ''' since the Catch only shows the message.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet, ByVal FileName As String)

        Dim excelExport As New ExcelExport()
        Cursor = Cursors.WaitCursor

        Try
            Dim tmpdir As String = IO.Path.GetTempPath()
            ' Strips a file:\ prefix in case the temp path carries one. GetTempPath ends with a
            ' separator, so appending the name gives a path such as
            ' ...\Temp\ExportTaxdetails.xlsx.
            tmpdir = Replace(tmpdir, "file:\", "")

            Dim strFullPath As String = tmpdir & FileName & ".xlsx"

            ' Removes the previous export so the workbook is written fresh on each run. If the old
            ' file is still open in another program, the delete throws and the Catch reports it,
            ' so nothing is opened.
            If IO.File.Exists(strFullPath) Then
                IO.File.Delete(strFullPath)
            End If

            excelExport.ExportToExcel(dss, strFullPath)

            ' Hands the finished file path to the system so it is opened for the user.
            System.Diagnostics.Process.Start(strFullPath)

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Fetches TaxDifTablev via global1.ExportdataT and exports it. The date boxes are parsed
    ''' first, so a malformed date stops the run with a message. The fetch and export sit inside the
    ''' branch where the To box holds the placeholder, so they run only when that box shows
    ''' ddMMyyyy.
    ''' </summary>
    Private Function getSqlData()
        Dim dss As New DataSet
        Dim dAteFrom As String
        Dim dAteTo As String
        If Trim(t_date1.Text) <> "" And t_date1.Text <> "ddMMyyyy" Then
            Try
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteFrom = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Function
            End Try
        ElseIf t_date1.Text = "ddMMyyyy" Then
        End If
        If Trim(t_date2.Text) <> "" And t_date2.Text <> "ddMMyyyy" Then
            Try
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteTo = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("To Date Conversion Error.")
                Exit Function
            End Try
        ElseIf t_date2.Text = "ddMMyyyy" Then

            Dim cent As String = Trim(tcentres.Text)
            Try
                Dim dtt1 As New DataTable

                dtt1 = global1.ExportdataT("TaxDifTablev")
                ' A first cell containing Error is taken as a failure report from the server
                ' rather than as data, so nothing is exported.
                If (dtt1.Rows.Count > 0) Then
                    If dtt1.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        ' Shows the wait message before the export. The one-argument
                        ' ExportDataToExcel hides the list box again only after the file has been
                        ' opened.
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        dss.Tables.Add(dtt1)
                        ExportDataToExcel(dss)
                    End If
                Else
                    MsgBox("No data is available for the requested parameters")
                End If

            Catch ex As Exception
                MsgBox("Fill Table Error")
                Cursor = Cursors.Default
                Exit Function
            End Try
        End If
        Cursor = Cursors.Default
    End Function
    ''' <summary>
    ''' Same flow as the two-argument version, but it always writes CorFinExportTaxDifference.xlsx.
    ''' As a result, the getSqlData and getSqlData1 exports replace each other's file.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim excelExport As New ExcelExport()
        Cursor = Cursors.WaitCursor

        Try
            Dim tmpdir As String = IO.Path.GetTempPath()
            tmpdir = Replace(tmpdir, "file:\", "")

            Dim strFullPath As String = tmpdir & "CorFinExportTaxDifference.xlsx"

            If IO.File.Exists(strFullPath) Then
                IO.File.Delete(strFullPath)
            End If

            excelExport.ExportToExcel(dss, strFullPath)

            System.Diagnostics.Process.Start(strFullPath)
            ' Hidden only on success; after an exception the wait list box stays visible.
            PlsWaitListBox.Visible = False
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
        End Try
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Clears old wait messages before the run. The wait cursor set here is reset by getSqlData or
    ''' by the export routine.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try

            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    ''' <summary>
    ''' The wait list box starts visible and stays so until an export finishes successfully.
    ''' </summary>
    Private Sub expstr_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Button5.Enabled = True
        PlsWaitListBox.Visible = True
    End Sub

    ''' <summary>
    ''' Same steps and date checks as getSqlData, but it fetches sp_taxpaidv through
    ''' global1.ExportdataT.
    ''' </summary>
    Private Function getSqlData1()
        Dim dss As New DataSet
        Dim dAteFrom As String
        Dim dAteTo As String
        If Trim(t_date1.Text) <> "" And t_date1.Text <> "ddMMyyyy" Then
            Try
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteFrom = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Function
            End Try
        ElseIf t_date1.Text = "ddMMyyyy" Then
        End If
        If Trim(t_date2.Text) <> "" And t_date2.Text <> "ddMMyyyy" Then
            Try
                Dim dummy As Date = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim dd As Date = Convert.ToDateTime(dummy)
                dAteTo = dd.ToString("yyyy-MM-dd")

            Catch ex As Exception
                MsgBox("To Date Conversion Error.")
                Exit Function
            End Try
        ElseIf t_date2.Text = "ddMMyyyy" Then

            Dim cent As String = Trim(tcentres.Text)
            Try
                Dim dtt1 As New DataTable

                dtt1 = global1.ExportdataT("sp_taxpaidv")
                If (dtt1.Rows.Count > 0) Then
                    If dtt1.Rows(0).Item(0).ToString.Contains("Error") Then
                        MsgBox("Server Error")
                    Else
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        dss.Tables.Add(dtt1)
                        ExportDataToExcel(dss)
                    End If
                Else
                    MsgBox("No data is available for the requested parameters")
                End If

            Catch ex As Exception
                MsgBox("Fill Table Error")
                Cursor = Cursors.Default
                Exit Function
            End Try
        End If
        Cursor = Cursors.Default
    End Function
    ''' <summary>
    ''' Runs the sp_taxpaidv export. A fresh wait message is added only once data is found.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try

            getSqlData1()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the same TaxDifTablev export as Button2.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cursor = Cursors.WaitCursor
        PlsWaitListBox.Items.Clear()
        Try

            getSqlData()
        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub
End Class

' A form exports one of two reports to an Excel workbook for a date range typed as ddMMyyyy. The
' global REPORTNUMBER selects the report: 11 gives the exit-option report, and any other value
' gives dues. Proceed calls getSqlData, which parses both dates and fetches a DataTable through a
' shared helper. It then passes the table to ExportDataToExcel, which writes a temp .xlsx file and
' opens it. The focus handlers keep a ddMMyyyy placeholder in empty date boxes.
Option Explicit On
Imports System.Windows.Forms
Imports System.Drawing.Printing
Imports System.IO
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Public Class expdues

    Private Sub expdues_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The same form serves both reports, so for report 11 the labels are relabelled and Label2
        ' is hidden before the form is shown.
        If REPORTNUMBER = 11 Then
            Label1.Text = "Report on Exit Option"
            Label4.Text = "State Date"
            Label5.Text = "End Date"
            Label2.Visible = False

        End If
        PlsWaitListBox.Visible = False
    End Sub
   
    Private Function getSqlData()

        Dim mydat As String = ""
        Dim enddat As String = ""
        Dim ds As New DataSet
        Dim dt As New DataTable


        ' If either box is empty, nothing runs and no message is shown. The placeholder text
        ' counts as non-empty, so it reaches ParseExact, fails, and shows the conversion error.
        If t_date1.Text <> "" And t_date2.Text <> "" Then
            Dim convdat As DateTime

            If Trim(t_date1.Text) <> "" Then
                Try
                    ' The date must be exactly eight digits, day then month then four-digit year,
                    ' and it is re-emitted as yyyy-MM-dd for the query. For example, "31122023"
                    ' becomes "2023-12-31".
                    Dim dtvar As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    convdat = Convert.ToDateTime(dtvar)
                    mydat = convdat.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Function
                End Try
            End If


            If Trim(t_date2.Text) <> "" Then
                Try
                    Dim dtvar As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    convdat = Convert.ToDateTime(dtvar)
                    enddat = convdat.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Exit Function
                End Try
            End If


            ' The exit report has no range check and takes only the two dates. Dues also passes
            ' DEFAULTRCCODE.
            If (REPORTNUMBER = 11) Then
                Try
                    dt = ExportToExcel2Param(mydat, enddat, "f_exitreportv")
                    ' A non-empty table is wrapped in the DataSet because ExportDataToExcel takes
                    ' a DataSet. An empty result only informs the user, and no file is written.
                    If dt.Rows.Count > 0 Then
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ds.Tables.Add(dt)
                        ExportDataToExcel(ds)
                    Else
                        MsgBox("No data is available for your request parameters", vbInformation)
                        Exit Function
                    End If
                Catch ex As Exception
                    MsgBox("Fill Table Error")
                    Exit Function
                End Try
            Else
                ' The 30-day cap applies only to dues. DateDiff counts day boundaries, so the 1st
                ' to the 31st gives 30 and passes. A to-date before the from-date gives a negative
                ' value and is rejected.
                If DateDiff(DateInterval.Day, Convert.ToDateTime((mydat)), Convert.ToDateTime((enddat))) < 0 Then
                    MsgBox("To Date cannot be earlier than From Date.")
                    Exit Function
                End If
                If DateDiff(DateInterval.Day, Convert.ToDateTime((mydat)), Convert.ToDateTime((enddat))) > 30 Then
                    MsgBox("The max data allowed to export is 30 days.")
                    Exit Function
                End If
                Try
                    dt = ExportToExcel3Param(mydat, enddat, DEFAULTRCCODE, "sp_exportdues1")
                    If dt.Rows.Count > 0 Then
                        PlsWaitListBox.Visible = True
                        PlsWaitListBox.Items.Add("Please Wait .... ")
                        ds.Tables.Add(dt)
                        ExportDataToExcel(ds)
                    Else
                        MsgBox("No data is available for your request parameters", vbInformation)
                        Exit Function
                    End If
                Catch ex As Exception
                    MsgBox("Fill Table Error")
                    Exit Function
                End Try
            End If
        End If

        ' Early exits skip this reset, and B_proceed_Click resets the cursor again afterward.
        Me.Cursor = Cursors.Default

    End Function
    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim ExcelEXPORT As New ExcelExportJ.ExcelExport
        Dim mypath As String
        Dim filepath As String

        Me.Cursor = Cursors.WaitCursor

        Try
            mypath = System.IO.Path.GetTempPath
            ' This strips a "file:\" prefix if one is present, so the path can be used as a plain
            ' file-system path.
            mypath = Replace(mypath, "file:\", "")

            ' The file name is fixed, so every export overwrites the previous workbook. Deleting
            ' the old file first means an open or locked copy raises an exception, which is
            ' reported by the catch below.
            filepath = mypath & "ExportDues" & ".xlsx"
            If File.Exists(filepath) Then
                File.Delete(filepath)
            End If

            ExcelEXPORT.ExportToExcel(dss, filepath)
            ' The workbook opens in whatever program the shell associates with .xlsx. The wait
            ' list is hidden only after this succeeds.
            System.Diagnostics.Process.Start(filepath)
            PlsWaitListBox.Visible = False

        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally

        End Try
        Me.Cursor = Cursors.Default

    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click

        Me.Cursor = Cursors.WaitCursor
        ' Clearing first stops "Please Wait" lines from piling up across repeated clicks.
        PlsWaitListBox.Items.Clear()

        Try
            getSqlData()
        Catch exp As Exception
            MsgBox("Fill Table Error")
        End Try

        Me.Cursor = Cursors.Default

    End Sub


    Private Sub t_date1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.GotFocus
        ' The box is cleared only when it still holds the placeholder, so a date the user typed is
        ' kept.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        Else
            Exit Sub
        End If
    End Sub

    Private Sub t_date1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date1.LostFocus
        ' An empty box gets the placeholder back.
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        Else
            Exit Sub
        End If
    End Sub

    Private Sub t_date1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles t_date1.TextChanged

    End Sub

    Private Sub t_date2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        Else
            Exit Sub
        End If
    End Sub

    Private Sub t_date2_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        Else
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' The form closes without any export.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class

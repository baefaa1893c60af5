' A form that exports fee details for a chosen date range to an Excel file and opens it. Clicking
' proceed shows a wait message and calls getSqlData. getSqlData validates the two ddMMyyyy text
' boxes, builds the stored procedure parameters and fetches a DataTable. It wraps the table in a
' DataSet and passes it to ExportDataToExcel, which writes a temp workbook and launches it. Focus
' handlers swap a "ddMMyyyy" placeholder in and out of each date box, and a nested class holds
' shared FTP connection values.
Imports ExcelExportJ
Imports System.Globalization

Public Class ExportFeedetailsCor

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the placeholder on entry so the user types into an empty box; the LostFocus handler
    ''' puts it back if the box is left blank.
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

    ''' <summary>
    ''' Any exception escaping getSqlData shows a generic message, and the Finally block hides the
    ''' wait list whether the export succeeded, failed or was rejected by validation.
    ''' </summary>
    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click


        PlsWaitListBox.Items.Clear()

        Try
            PlsWaitListBox.Visible = True
            PlsWaitListBox.Items.Add("Please Wait .... ")

            getSqlData()

        Catch exp As Exception
            MsgBox("Fill Table Error")
        Finally
            PlsWaitListBox.Visible = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when one of the two option buttons is checked and both date boxes are non-empty;
    ''' otherwise it just resets the cursor and does nothing.
    ''' </summary>
    Private Function getSqlData()

        Dim ds As New DataSet
        Dim formattedFromDate As String
        Dim formattedToDate As String

        ' A box still showing the "ddMMyyyy" placeholder passes the non-empty check but fails
        ' ParseExact, so it is reported as a conversion error.
        If optValidity.Checked = True Or optTestDate.Checked = True Then
            If t_date1.Text <> "" And t_date2.Text <> "" Then
                If Trim(t_date1.Text) <> "" Then
                    Try
                        ' ParseExact with the invariant culture accepts only exactly eight digits
                        ' in day, month, year order, for example "25122023" becomes "2023-12-25"
                        ' below.
                        Dim dtFromDate As DateTime = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim fromdate As DateTime = Convert.ToDateTime(dtFromDate)
                        formattedFromDate = fromdate.ToString("yyyy-MM-dd")
                    Catch exp As Exception
                        MsgBox("From Date Conversion Error.")
                        Exit Function
                    End Try
                End If
                If Trim(t_date2.Text) <> "" Then
                    Try
                        Dim dtToDate As DateTime = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                        Dim toDate As DateTime = Convert.ToDateTime(dtToDate)
                        formattedToDate = toDate.ToString("yyyy-MM-dd")
                    Catch exp As Exception
                        MsgBox("To Date Conversion Error.")
                        Exit Function
                    End Try

                End If

                ' The day difference is counted from the from-date to the to-date, so equal dates
                ' give 0 and pass, while a to-date one day earlier gives -1 and is rejected.
                If DateDiff(DateInterval.Day, Convert.ToDateTime(formattedFromDate), Convert.ToDateTime(formattedToDate)) < 0 Then
                    MsgBox("To Date cannot be earlier than From Date.")
                    Exit Function
                End If
                ' The limit applies to the difference, not the day count, so dates 30 days apart
                ' (31 calendar days inclusive) are allowed and 31 apart are rejected.
                If DateDiff(DateInterval.Day, Convert.ToDateTime(formattedFromDate), Convert.ToDateTime(formattedToDate)) > 30 Then
                    MsgBox("The max data allowed to export is 30 days.")
                    Exit Function
                End If
                Try

                    ' Declares three slots, indexes 0 to 2, because VB array bounds are upper
                    ' indexes; dates are sent as yyyy-MM-dd strings of length 10.
                    Dim prmArr(2) As SqlClient.SqlParameter
                    prmArr(0) = New SqlClient.SqlParameter("@StartDate", SqlDbType.VarChar, 10)
                    prmArr(0).Direction = ParameterDirection.Input
                    prmArr(0).Value = formattedFromDate

                    prmArr(1) = New SqlClient.SqlParameter("@EndDate", SqlDbType.VarChar, 10)
                    prmArr(1).Direction = ParameterDirection.Input
                    prmArr(1).Value = formattedToDate

                    prmArr(2) = New SqlClient.SqlParameter("@Option", SqlDbType.VarChar, 10)
                    prmArr(2).Direction = ParameterDirection.Input

                    ' Only one of the two options can reach here checked, so @Option is always set
                    ' to VALIDITY or TESTDATE.
                    If optValidity.Checked = True Then
                        prmArr(2).Value = "VALIDITY"
                    Else
                        If optTestDate.Checked = True Then
                            prmArr(2).Value = "TESTDATE"
                        End If
                    End If

                    Me.Cursor = Cursors.WaitCursor
                    Try
                        Dim dt As New DataTable
                        dt = enrcheckcor("[sp_FeeDetails_Export]", prmArr)
                        If dt.Rows.Count > 0 Then
                            ' A first cell containing "Error" is treated as a failure row from the
                            ' procedure rather than data.
                            If dt.Rows(0)(0).ToString.Contains("Error") Then
                                MsgBox("Server Error")
                            Else
                                ds.Tables.Add(dt)
                                ExportDataToExcel(ds)
                            End If
                        Else
                            MsgBox("No data is available for the requested parameters")
                        End If
                    Catch exp As Exception
                        MsgBox("Fill Table Error")
                        Me.Cursor = Cursors.Default
                        Exit Function
                    End Try
                Catch exp As Exception
                    MsgBox(exp.ToString)
                End Try
            End If
        End If
        Me.Cursor = Cursors.Default
    End Function


    ''' <summary>
    ''' Writes the DataSet to Feedetails.xlsx in the user's temp folder and opens it with the
    ''' shell's default handler for .xlsx files.
    ''' </summary>
    Private Sub ExportDataToExcel(ByVal dss As DataSet)

        Dim dtReportDate As DateTime

        Dim excelExport As New ExcelExportJ.ExcelExport

        Me.Cursor = Cursors.WaitCursor

        Try

            Dim strTemp As String
            strTemp = System.IO.Path.GetTempPath()
            ' Strips a "file:\" prefix if present so the path is a plain file system path.
            strTemp = Replace(strTemp, "file:\", "")
            Dim fileName As String = strTemp + "Feedetails.xlsx"

            ' Deletes any earlier export first, so each run writes a fresh file under the same
            ' fixed name.
            If System.IO.File.Exists(fileName) Then
                System.IO.File.Delete(fileName)
            End If

            'Call the ExportToExcel method in the ExcelExport DLL class to export the fee details data to Excel  
            excelExport.ExportToExcel(dss, fileName)

            System.Diagnostics.Process.Start(fileName)

            ' The wait message is hidden here when the export succeeds. The click handler also
            ' hides it once the operation has ended.
            PlsWaitListBox.Visible = False
        Catch exp As Exception
            MsgBox("Exc:" + exp.Message.ToString)
        Finally

        End Try

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Holds FTP connection values in shared fields that live for the whole application; the
    ''' private constructor prevents creating instances, so callers use the class name directly.
    ''' </summary>
    Public NotInheritable Class FTPSettings
        Private Sub New()
        End Sub

        Public Shared Property IP() As String
            Get
                Return m_IP
            End Get
            Set(ByVal value As String)
                m_IP = value
            End Set
        End Property
        Private Shared m_IP As String

        Public Shared Property UserID() As String
            Get
                Return m_UserID
            End Get
            Set(ByVal value As String)
                m_UserID = value
            End Set
        End Property
        Private Shared m_UserID As String

        Public Shared Property Password() As String
            Get
                Return m_Password
            End Get
            Set(ByVal value As String)
                m_Password = value
            End Set
        End Property
        Private Shared m_Password As String
    End Class

    ''' <summary>
    ''' Starts with the test date option selected so the export can run without the user choosing an
    ''' option.
    ''' </summary>
    Private Sub ExportFeedetailsCor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        optTestDate.Checked = True
        PlsWaitListBox.Visible = False
    End Sub
End Class

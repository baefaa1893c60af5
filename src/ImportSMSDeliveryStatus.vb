' A form that loads one day's SMS delivery report into the SMSDeliveryStatus table and exports it
' to Excel. The download handler first asks a stored procedure whether that day is already stored.
' If not, it fetches the day's fixed-width text report over FTP into a local folder, and
' ImportIntoTable parses each line into columns and inserts one row per line. The export handler
' fetches the stored rows for the date, optionally filtered by mobile number, writes them to an
' .xlsx file in the temp folder and opens it. The shared fields DateOfSMS, DestinationPath and
' DestinationFileName carry the date and paths between these steps.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.Net
Imports System.IO

Public Class ImportSMSDeliveryStatus
    Dim strfilename As Object = ""
    Dim dsClientt As New DataSet
    Dim conClientt As New OleDbConnection
    Dim daClientt As New OleDbDataAdapter
    Dim cmdBuilderClientt As New OleDbCommandBuilder
    Dim sqlClientt As New OleDbCommand
    Dim conString As String = CN1

    Dim cmd As New SqlCommand
    Dim sqlCon As New SqlConnection
    Dim ds As DataSet
    Dim dr As SqlDataReader

    ''' <summary>
    ''' Set by cmdDownload_Click before it calls FTPDownloadFile and ImportIntoTable;
    ''' ImportIntoTable also recomputes its own path fields.
    ''' </summary>
    Dim FileTobeDownload As String
    Dim DestinationPath As String
    Dim SourceFilePath As String
    Dim DestinationFileName As String
    Dim DateOfSMS As String

    Private Sub ImportSMSDeliveryStatus_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblStatus.Text = ""
        txtMobileNo.Text = ""
        ExportPanel.Visible = False
        PlsWaitListBox.Visible = False
        ' Caps the picker one day before the current moment, so the latest selectable day is
        ' yesterday.
        Date1.MaxDate = DateAdd(DateInterval.Day, -1, Now)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub FTPDownloadFile(ByVal downloadpath As String, ByVal ftpuri As String, ByVal ftpusername As String, _
                                ByVal ftppassword As String)
        Dim ftpRequest As WebClient = New WebClient
        ftpRequest.Credentials = New NetworkCredential(ftpusername, ftppassword)

        ' The download happens outside the Try, so a network or login failure goes to the caller's
        ' Catch, and the import that follows it is skipped.
        Dim downloadData As Byte() = ftpRequest.DownloadData(ftpuri)
        Try
            ' File.Create overwrites any earlier copy of the same day's report.
            Dim stream As FileStream = File.Create(downloadpath)
            stream.Write(downloadData, 0, downloadData.Length)
            stream.Close()
            ' The message uses DateOfSMS, so the caller must set it before this call.
            MessageBox.Show("Successfully downloaded the file : " + "solrenorftpcpuser_" + DateOfSMS +
                            "_report.txt")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
       
    End Sub

    Private Sub ImportIntoTable()
        ' Uses the same dd-MM-yyyy format and folder as cmdDownload_Click, so the path built here
        ' matches the file that was just downloaded.
        DateOfSMS = Date1.Value.ToString("dd-MM-yyyy")
        DestinationPath = My.Settings.DDrive & "/DownloadedSMSDeliveryReport"
        DestinationFileName = DestinationPath + "/solrenorftpcpuser_" + DateOfSMS +
                              "_report.txt"

        ' If the file is missing, nothing is imported and no message is shown.
        If File.Exists(DestinationFileName) Then

            Dim line As String = String.Empty
            Dim cmd As New SqlCommand
            Try

                sqlCon = New SqlConnection(CN1)
                Dim reader As StreamReader = File.OpenText(DestinationFileName)


                cmd.Connection = sqlCon
                sqlCon.Open()
                line = reader.ReadLine()
                ' Reading stops at the end of the file or at the first empty line, so any lines
                ' after a blank line are not imported.
                While Not String.IsNullOrEmpty(line)
                    ' Fixed-width columns with 1-based Mid positions: 1-19, 22-36, 41-46, 52-61,
                    ' 66-125, and 129 to the end; the gaps between fields are skipped. On a short
                    ' line Mid returns an empty string instead of failing.
                    Dim DelDate As String = Trim(Mid(line, 1, 19))
                    Dim Sender As String = Trim(Mid(line, 22, 15))
                    Dim Keyword As String = Trim(Mid(line, 41, 6))
                    Dim MobNo As String = Trim(Mid(line, 52, 10))
                    Dim DeliveryLink As String = Trim(Mid(line, 66, 60))
                    Dim DelMsg As String = Trim(Mid(line, 129))

                   
                    ' Each insert has its own Try, so a bad line shows a message and the loop goes
                    ' on to the next line.
                    Try
                        With cmd

                            .CommandText = "INSERT into SMSDeliveryStatus" & "(DeliveryDate,Sender," &
                                "Keyword,MobNo,DeliveryLink,DeliveryMsg) " &
                                "VALUES(@DeliveryDate,@Sender,@Keyword,@MobNo,@DeliveryLink,@DeliveryMsg)"

                            .CommandType = CommandType.Text
                            ' The same command is reused for every line, so the previous line's
                            ' parameters must be cleared first.
                            .Parameters.Clear()
                            .Parameters.AddWithValue("@DeliveryDate", DelDate)
                            .Parameters.AddWithValue("@Sender", Sender)
                            .Parameters.AddWithValue("@Keyword", Keyword)
                            .Parameters.AddWithValue("@MobNo", MobNo)
                            .Parameters.AddWithValue("@DeliveryLink", DeliveryLink)
                            .Parameters.AddWithValue("@DeliveryMsg", DelMsg)
                            .ExecuteNonQuery()
                        End With
                    Catch ex As Exception
                        MessageBox.Show("Error occurred! Details: " + ex.Message)

                    End Try
                    line = reader.ReadLine()
                End While

                reader.Close()

                MsgBox("Successfully Imported")
            Catch ex As Exception
                ' Covers failures in opening the file, opening the connection or reading; rows
                ' inserted before the failure stay in the table.
                lblStatus.Text = "File Read Failed! Reason: " & ex.ToString

            Finally
                sqlCon.Close()

            End Try

        End If
    End Sub

    Private Sub cmdDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        cmdDownload.Click
        Dim cmd As New SqlCommand
        sqlCon = New SqlConnection(CN1)
        cmd = New SqlCommand("sp_Check_SMSDeliveryReport", sqlCon)
        cmd.CommandType = CommandType.StoredProcedure
        ' The stored procedure receives the date as yyyy-MM-dd, while the file name uses
        ' dd-MM-yyyy.
        cmd.Parameters.AddWithValue("@Date1", Date1.Value.ToString("yyyy-MM-dd"))

        Try
            sqlCon.Open()
            Dim dr As SqlDataReader = cmd.ExecuteReader()

            While dr.Read()
                ' An "Already Exists" result means the day is already stored, so only the export
                ' step is offered. Any other value triggers a download and import for that row.
                If dr(0).ToString() = "Already Exists" Then
                    MsgBox("Ready to Export")

                Else

                    DateOfSMS = Date1.Value.ToString("dd-MM-yyyy")
                    DestinationPath = My.Settings.DDrive & "/DownloadedSMSDeliveryReport"

                    SourceFilePath = My.Settings.SmsReportFtpUrl & "/AirtelSMSStatusReport/solrenorftpcpuser_" +
                                     DateOfSMS + "_report.txt"

                    If Not Directory.Exists(DestinationPath) Then
                        Dim direc As DirectoryInfo = Directory.CreateDirectory(DestinationPath)
                        direc.Create()
                    End If
                    PlsWaitListBox.Visible = True
                    PlsWaitListBox.Items.Add("Please Wait .... ")
                    DestinationFileName = DestinationPath + "/solrenorftpcpuser_" + DateOfSMS +
                                          "_report.txt"
                    ' The download must finish before the import, because ImportIntoTable reads
                    ' the file written here.
                    FTPDownloadFile(DestinationFileName, SourceFilePath, My.Settings.FtpUser, My.Settings.FtpPassword)

                    ImportIntoTable()
                    PlsWaitListBox.Visible = False
                End If

            End While
            txtMobileNo.Text = ""
            ' The export panel is shown only when the check, download and import finish without an
            ' exception.
            ExportPanel.Visible = True


        Catch ex As Exception
            PlsWaitListBox.Visible = False
            MsgBox(ex.Message)
        Finally
            sqlCon.Close()
            sqlCon.Dispose()
            cmd.Dispose()
        End Try

    End Sub

    Private Sub cmdExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExport.Click
        Try
            Dim dtMerit As New DataTable
            Dim nds As New DataSet
            Dim Date2 As String

            Date2 = Date1.Value.ToString("yyyy-MM-dd")
            ' A non-empty mobile number selects the filtered export; otherwise every row for the
            ' date is fetched.
            If Not txtMobileNo.Text = "" Then
                dtMerit = ExportFullDataCor1(Date2, txtMobileNo.Text.ToString, "sp_Export_SMSDeliveryReport")
            Else
                dtMerit = ExportFullDataCor(Date2, "sp_Export_SMSDeliveryReport")
            End If

            If dtMerit.Rows.Count > 0 Then
                ' A first cell that contains "Error" is treated as a "no data" signal rather than
                ' as a real row.
                If dtMerit.Rows(0)(0).ToString.Contains("Error") Then
                    MsgBox("Data not available.")
                Else
                    PlsWaitListBox.Items.Add("")
                    PlsWaitListBox.Visible = True
                    PlsWaitListBox.Items.Add("Exporting. Please Wait .... ")
                    ' The exporter takes a DataSet, so the single table is wrapped in one.
                    nds.Tables.Add(dtMerit)
                    ExportDataToExcel(nds)
                End If

            Else
                MsgBox("No data is available for the requested parameters")
            End If

        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    Private Sub ExportDataToExcel(ByVal dss As DataSet)
        Dim clsExcelExporter As New ExcelExportJ.ExcelExport
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim ifile As String
            Dim FullPath As String

            ifile = System.IO.Path.GetTempPath()
            ' Strips a "file:\" prefix if the temp path has one, leaving a plain folder path.
            ifile = Replace(ifile, "file:\", "")

            ' The file name has the form SMSDeliveryReport followed by ddMMyyyy and .xlsx, so
            ' exporting the same date again reuses the same name.
            FullPath = ifile & "SMSDeliveryReport" & Date1.Value.ToString("ddMMyyyy") & ".xlsx"

            ' Removes any previous export for that date, so the exporter writes a new file.
            If (System.IO.File.Exists(FullPath)) Then
                System.IO.File.Delete(FullPath)
            End If

            clsExcelExporter.ExportToExcel(dss, FullPath)
            ' Opens the workbook in whatever program is registered for .xlsx files.
            System.Diagnostics.Process.Start(FullPath)
        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        Finally
            PlsWaitListBox.Visible = False
        End Try
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub txtMobileNo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMobileNo.KeyPress
        ' Lets Backspace (code 8) and the digits 0-9 (codes 48 to 57) through; every other typed
        ' key is suppressed.
        If Asc(e.KeyChar) <> 8 Then
            If (Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57) Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub Date1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Date1.ValueChanged
        ' Clears the mobile filter when the date changes, so an old number is not applied to a
        ' different day's export.
        txtMobileNo.Text = ""
    End Sub
End Class

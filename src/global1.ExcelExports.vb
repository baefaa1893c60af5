' Wraps report and export stored procedures and fetches export archives over FTP, using
' module-wide state such as CENTRES, DEFAULTUSER and IASReportVar. Each export method builds a
' fixed set of SqlParameter objects, mostly a two-date range plus a centre, user or option value,
' and passes them with the procedure name to enrcheck or enrcheckcor. Every method except Download
' catches its own exceptions and reports them in a message box, so the functions return the table
' they started with, still empty, when the call fails. prepareexcel runs the procedure first,
' clears stale files under the temp folder, then calls Download and UnRar in that order.
Imports System.Data.SqlClient
Partial Module global1
    Public DEFAULTUSER As String
    ''' <summary>
    ''' When this equals "For Corporate", ExportToExcel sends "*" as the centre list in place of
    ''' CENTRES.
    ''' </summary>
    Public IASReportVar As String
    Public ftpuser As String
    ''' <summary>
    ''' ExportRPIData has a parameter with the same name, so inside that method the parameter is
    ''' used and this field is left alone.
    ''' </summary>
    Public RPIData As String
    Public IP As Object
    Public Function ExportToExcel(ByVal td1, ByVal td2, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try

            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            If IASReportVar = "For Corporate" Then
                params(2).Value = "*"
            Else

                params(2).Value = CENTRES
            End If


            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function
    ''' <summary>
    ''' Same as ExportToExcel but without a centre filter, for procedures that take only the date
    ''' range.
    ''' </summary>
    Public Function ExportToExcel2Param(ByVal td1, ByVal td2, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try

            Dim params(1) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    Public Function ExportRPIData(ByVal ENo, ByVal User, ByVal spname, ByVal RPIData) As DataTable
        Dim dt As New DataTable
        Try
            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@EnrollmentNo", SqlDbType.VarChar, 20)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = ENo

            params(1) = New SqlParameter("@username", SqlDbType.VarChar, 30)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = User

            params(2) = New SqlParameter("@Option", SqlDbType.VarChar, 30)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = RPIData

            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function
    Public Function ExportToExcel3Param(ByVal td1, ByVal td2, ByVal CENTRES, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try

            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = CENTRES

            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function
    Public Function ExportToExcelRegData(ByVal td1, ByVal td2, ByVal CENTRES, ByVal Param, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try

            Dim params(3) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2
            params(2) = New SqlParameter("@centre", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            ' A "*" from the caller is swapped for DEFAULTRCCODE, so "*" itself never reaches the
            ' procedure. Any other value, for example a list of centre codes, passes straight
            ' through.
            If CENTRES = "*" Then
                params(2).Value = DEFAULTRCCODE
            Else
                params(2).Value = CENTRES
            End If
            params(3) = New SqlParameter("@param", SqlDbType.VarChar, 200)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = Param
            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function
    Public Function ExportToExcelEnrolData(ByVal td1, ByVal td2, ByVal CENTRES, ByVal Param, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try

            Dim params(3) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2
            params(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            If CENTRES = "*" Then
                params(2).Value = DEFAULTRCCODE
            Else
                params(2).Value = CENTRES
            End If
            params(3) = New SqlParameter("@option", SqlDbType.VarChar, 200)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = Param
            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' The user filter always comes from DEFAULTUSER, not from the caller, so that field must be
    ''' set before this runs.
    ''' </summary>
    Public Function ExportToExcel_Online(ByVal td1, ByVal td2, ByVal spname) As DataTable

        Dim dt As New DataTable

        Try
            Dim params(2) As SqlParameter

            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@userid", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = DEFAULTUSER

            dt = enrcheck(spname, params)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function
    Public Function ExportSNJ(ByVal td1, ByVal td2, ByVal spname) As DataTable

        Dim dt As New DataTable

        Try
            Dim params(2) As SqlParameter

            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@user", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = DEFAULTUSER

            dt = enrcheck(spname, params)


        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Takes the centre from the module-wide CENTRES, with the same "*" to DEFAULTRCCODE swap, and
    ''' the option from opt. The procedure runs for its effect, and the returned table stays local
    ''' to this method.
    ''' </summary>
    Public Sub prepareexportNc(ByVal td1, ByVal td2, ByVal spname, ByVal opt)
        Try
            Dim params(3) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            If CENTRES = "*" Then
                params(2).Value = DEFAULTRCCODE
            Else
                params(2).Value = CENTRES
            End If

            params(3) = New SqlParameter("@option", SqlDbType.VarChar, 200)
            params(3).Direction = ParameterDirection.Input
            params(3).Value = opt

            Dim dt As New DataTable
            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub

    ''' <summary>
    ''' Runs the procedure with the date range and DEFAULTUSER and gives no result back to the
    ''' caller.
    ''' </summary>
    Public Sub prepareexportu(ByVal td1, ByVal td2, ByVal spname)
        Try
            Dim params(2) As SqlParameter
            params(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = td1

            params(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td2

            params(2) = New SqlParameter("@user", SqlDbType.VarChar, 200)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = DEFAULTUSER

            Dim dt As New DataTable
            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' The centre list is declared up to 500 characters, longer than the 200 used elsewhere, and is
    ''' added as the first parameter. The table returned by enrcheck is not passed back.
    ''' </summary>
    Public Sub prepareexportu3(ByVal td1, ByVal td2, ByVal cents, ByVal spname)
        Try
            Dim params(2) As SqlParameter

            params(0) = New SqlParameter("@centre", SqlDbType.VarChar, 500)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = cents

            params(1) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td1

            params(2) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = td2

            Dim dt As New DataTable
            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try


    End Sub
    ''' <summary>
    ''' Same parameters as prepareexportu3, but this version returns the table to the caller.
    ''' </summary>
    Public Function prepareexportu3J(ByVal td1, ByVal td2, ByVal cents, ByVal spname) As DataTable
        Dim dt As New DataTable
        Try
            Dim params(2) As SqlParameter

            params(0) = New SqlParameter("@centre", SqlDbType.VarChar, 500)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = cents

            params(1) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = td1

            params(2) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = td2

            dt = enrcheck(spname, params)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt

    End Function




    ''' <summary>
    ''' Calls sp_name through enrcheckcor with a database, view and target file name. Nothing is
    ''' done on disk unless at least one row comes back. Afterwards it fetches local_file into the
    ''' temp folder and unpacks it there.
    ''' </summary>
    Public Sub prepareexcel(ByVal db_name As Object, ByVal view_name As Object, ByVal file_name As Object, ByVal sp_name As Object, ByVal local_file As Object)


        Try

            Dim params(2) As SqlParameter
            Dim dt As DataTable

            Dim from_backup_file As String
            Dim to_extract_file As String


            params(0) = New SqlParameter("@db_name", SqlDbType.VarChar, 50)
            params(0).Direction = ParameterDirection.Input
            params(0).Value = db_name

            params(1) = New SqlParameter("@table_name", SqlDbType.VarChar, 50)
            params(1).Direction = ParameterDirection.Input
            params(1).Value = view_name

            params(2) = New SqlParameter("@file_name", SqlDbType.VarChar, 100)
            params(2).Direction = ParameterDirection.Input
            params(2).Value = file_name

            dt = New DataTable
            dt = enrcheckcor(sp_name, params)

            ' An empty result stops here, before any temp files are deleted or downloaded.
            If dt.Rows.Count = 0 Then
                MsgBox("No data found")
                Exit Sub
            End If


            ' The temp path ends with a separator, so the file name can be added straight onto it.
            ' Any "file:\" prefix is removed so the result is a plain file system path.
            from_backup_file = System.IO.Path.GetTempPath
            from_backup_file = Replace(from_backup_file, "file:\", "")

            ' Strips the fixed server folder prefix from file_name and changes the extension to
            ' .rar. For example, that prefix followed by report.xls gives the temp path plus
            ' report.rar.
            to_extract_file = from_backup_file + Replace(Replace(CStr(file_name), "F:\sovereignFTP\", ""), ".xls", ".rar")

            ' Any archive left from an earlier run is deleted first, so stale data is not picked
            ' up.
            If My.Computer.FileSystem.FileExists(to_extract_file) Then
                My.Computer.FileSystem.DeleteFile(to_extract_file)
            End If

            ' The SovereignFTP folder under temp is removed with all its contents, so the unpacked
            ' output comes only from this download.
            If My.Computer.FileSystem.DirectoryExists(from_backup_file + "SovereignFTP") Then
                My.Computer.FileSystem.DeleteDirectory(from_backup_file + "SovereignFTP", FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If

            ' A download failure is shown but does not stop the method. UnRar is still attempted
            ' in its own Try block.
            Try
                Download(from_backup_file, local_file)

            Catch ex As Exception
                MsgBox("Download Error" + ex.ToString)
            End Try


            ' Any exception from UnRar is reported in a message box, so the user sees when
            ' unpacking fails.
            Try
                UnRar(from_backup_file, local_file)
            Catch ex As Exception
                MsgBox("Unrar Error" + ex.ToString)
            End Try

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the remote file fileName from the FTP root into the folder filePath under the same
    ''' name. The server address and login are copied from My.Settings into FTPSettings on every
    ''' call.
    ''' </summary>
    Public Sub Download(ByVal filePath As String, ByVal fileName As String)

        FTPSettings.IP = My.Settings.FtpIP
        FTPSettings.UserID = My.Settings.FtpUser
        FTPSettings.Password = My.Settings.FtpPassword


        Dim reqFTP As System.Net.FtpWebRequest = Nothing
        Dim ftpStream As System.IO.Stream = Nothing
        Dim outputStream As System.IO.FileStream = Nothing
        Dim response As System.Net.FtpWebResponse = Nothing

        Try

            ' FileMode.Create replaces any existing local file. The file is opened before the
            ' request, so a failed request can leave an empty file behind.
            outputStream = New System.IO.FileStream(filePath + "\" + fileName, System.IO.FileMode.Create)

            reqFTP = CType(System.Net.FtpWebRequest.Create(New System.Uri("ftp://" + FTPSettings.IP + "/" + fileName)), System.Net.FtpWebRequest)
            reqFTP.ImpersonationLevel = System.Security.Principal.TokenImpersonationLevel.Identification
            reqFTP.Method = System.Net.WebRequestMethods.Ftp.DownloadFile
            ' Binary mode keeps the archive's bytes unchanged.
            reqFTP.UseBinary = True
            reqFTP.Credentials = New System.Net.NetworkCredential(FTPSettings.UserID, FTPSettings.Password)

            response = CType(reqFTP.GetResponse(), System.Net.FtpWebResponse)
            ftpStream = response.GetResponseStream()
            Dim cl As Long = response.ContentLength
            Dim bufferSize As Integer = 2048
            Dim readCount As Integer
            Dim buffer As Byte() = New Byte(bufferSize - 1) {}

            ' Read can return fewer bytes than asked for, so only readCount bytes are written each
            ' pass. A return of 0 ends the loop. For example, a 5000-byte file arrives as 2048,
            ' 2048 and 904 bytes, and the fourth read returns 0.
            readCount = ftpStream.Read(buffer, 0, bufferSize)
            While readCount > 0
                outputStream.Write(buffer, 0, readCount)
                readCount = ftpStream.Read(buffer, 0, bufferSize)
            End While

            ftpStream.Close()
            outputStream.Close()
            response.Close()

        Catch ex As Exception
            ' Any stream or response that was opened is closed before rethrowing. The rethrown
            ' exception carries only the original message, not its type or stack trace.
            If Not ftpStream Is Nothing Then
                ftpStream.Close()
                ftpStream.Dispose()
            End If
            If Not outputStream Is Nothing Then
                outputStream.Close()
            End If
            If Not response Is Nothing Then
                response.Close()
            End If

            Throw New System.Exception(ex.Message.ToString())
        End Try
    End Sub

End Module

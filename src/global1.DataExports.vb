' Provides shared helpers for data grids, stored-procedure exports and Verhoeff check digits. The
' grid totals write into the module-level labels lsc and lfp, so those must be assigned before
' they are called. The export wrappers build VarChar parameters and pass them to a named stored
' procedure through enrcheck; some read the module-level CENTRES and DEFAULTRCCODE. enrcheckp runs
' against the connection string held in CNP. ToCsV copies a DataGridView into an Excel workbook
' through COM interop, and UnRar extracts an archive with the WinRAR executable found in the
' registry.
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports ExcelExportJ
Imports System.IO
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.Shared
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports System.Reflection
Imports itextsharp.text
Imports itextsharp.text.pdf
Imports System.Drawing.Printing
Imports Excel = Microsoft.Office.Interop.Excel

Partial Module global1
    ''' <summary>
    ''' Centre code sent to the export procedures; when CENTRES is "*", prepareexportcp sends
    ''' DEFAULTRCCODE in its place.
    ''' </summary>
    Public DEFAULTRCCODE, CENTRES As String
    Public date1, date2 As String
    ''' <summary>
    ''' Labels the grid-total routines write into; they must be set before findtotal1 or findtotal2
    ''' is called.
    ''' </summary>
    Public lsc, lfp As Label
    ''' <summary>
    ''' Verhoeff permutation table: row i mod 8 permutes the digit at position i, counted from the
    ''' rightmost digit.
    ''' </summary>
    Private ReadOnly p As Integer(,) = {{0, 1, 2, 3, 4, 5, 6, 7, 8, 9}, {1, 5, 7, 6, 2, 8, 3, 0, 9, 4}, {5, 8, 0, 3, 7, 9, 6, 1, 4, 2}, {8, 9, 1, 6, 0, 4, 3, 5, 2, 7}, {9, 4, 5, 3, 1, 2, 7, 8, 6, 0}, {4, 2, 8, 6, 5, 7, 3, 9, 0, 1}, {2, 7, 9, 3, 8, 0, 6, 4, 1, 5}, {7, 0, 4, 6, 9, 1, 3, 2, 5, 8}}
    ''' <summary>
    ''' Verhoeff inverse table, used to turn the final running value into the check digit.
    ''' </summary>
    Private ReadOnly inv As Integer() = {0, 4, 3, 2, 1, 5, 6, 7, 8, 9}
    ''' <summary>
    ''' Untyped connection string used by OpenConnectionP.
    ''' </summary>
    Public CNP

    ''' <summary>
    ''' Counts the grid rows and sums column 10 of every row into an Integer; a cell that cannot
    ''' convert to a number throws.
    ''' </summary>
    Public Sub findtotal1(ByRef dgschol As Object)
        Dim index, sum As Integer
        sum = 0


        For index = 0 To dgschol.Rows.Count - 1 Step 1
            sum += dgschol.Item(10, index).Value
        Next

        lsc.Text = "Total rows " & dgschol.Rows.Count
        lfp.Text = "Total amount (With Tax) " & sum
    End Sub

    ''' <summary>
    ''' For each row, adds column ColCnt minus column ColCnt+3; with ColCnt = 5, a row holding 100
    ''' in column 5 and 20 in column 8 adds 80.
    ''' </summary>
    Public Sub findtotal2(ByRef dgschol As Object, ByVal ColCnt As Object)
        Dim index, sum As Integer
        sum = 0


        For index = 0 To dgschol.Rows.Count - 1 Step 1
            sum += (dgschol.Item(ColCnt, index).Value - dgschol.Item(ColCnt + 3, index).Value)
        Next
        lsc.Text = "Total rows " & dgschol.Rows.Count
        lfp.Text = "Total amount " & sum
    End Sub

    ''' <summary>
    ''' On success the table holds the procedure's result set; on failure it holds a single "desc"
    ''' column with one "Error ..." row, so callers must inspect the content to tell the two apart.
    ''' </summary>
    Public Function enrcheckp(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim datatab As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        ' Each element of param must be a SqlParameter, or the loop's cast throws.
        For Each myParam As SqlParameter In param
            cmd.Parameters.Add(myParam)
        Next
        Dim sqlda As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionP()
        Try
            sqlda.Fill(datatab)
        Catch ex As Exception
            datatab.Columns.Add("desc", Type.GetType("System.String"))
            datatab.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return datatab
    End Function
    ''' <summary>
    ''' Any failure in Open is swallowed, so the connection returned may still be closed.
    ''' </summary>
    Public Function OpenConnectionP() As SqlConnection
        Dim con As New SqlConnection(CNP)
        Try
            con.Open()
        Catch ex As Exception
        End Try
        Return con
    End Function

    ''' <summary>
    ''' Runs the digits from right to left with the check digit at position 0, so a number whose
    ''' check digit is correct ends with c = 0.
    ''' </summary>
    Public Function validateAdhaar(ByVal num As String) As Boolean
        Dim c As Integer = 0
        Dim myArray As Int32() = StringToReversedIntArray(num)


        For i As Integer = 0 To myArray.Length - 1
            c = d(c, p(i Mod 8, myArray(i)))
        Next


        Return c.Equals(0)
    End Function


    ''' <summary>
    ''' Starts at permutation row 1 instead of 0 because the digit being produced will take position
    ''' 0 once it is appended to num.
    ''' </summary>
    Public Function generateVerhoeff(ByVal num As String) As String
        Dim c As Integer = 0
        Dim myArray As Int32() = StringToReversedIntArray(num)


        For i As Integer = 0 To myArray.Length - 1
            c = d(c, p((i + 1) Mod 8, myArray(i)))
        Next


        ' The check digit is the inverse of the final value, so appending it makes validateAdhaar
        ' end at zero.
        Return inv(c).ToString()
    End Function

    ''' <summary>
    ''' Turns "123" into {3, 2, 1}, putting the rightmost digit at index 0 as the Verhoeff positions
    ''' need; a non-digit character throws from Convert.
    ''' </summary>
    Private Function StringToReversedIntArray(ByVal str As String) As Int32()

        Dim myArray(str.Length - 1) As Int32


        For i As Integer = 0 To str.Length - 1

            myArray(i) = Convert.ToInt16(str.Substring(i, 1))

        Next


        Array.Reverse(myArray)
        Return myArray
    End Function


    ''' <summary>
    ''' The header row goes in row 1 and grid row i goes in sheet row i + 2; Excel's SaveAs chooses
    ''' the file format, so the output is not plain CSV text.
    ''' </summary>
    Sub ToCsV(ByRef dGV As DataGridView, ByVal filename As String)

        Dim xlexcel As Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet

        xlexcel = New Excel.Application
        Try
            xlWorkBook = xlexcel.Workbooks.Add
            xlWorkSheet = xlWorkBook.ActiveSheet
            xlWorkSheet.Activate()

            Dim col As Integer = 0
            Dim fileisready As Boolean
            Dim row As Integer = 0
            For Each dgvc As DataGridViewColumn In dGV.Columns
                col += 1
                xlexcel.Cells.Item(1, col) = dgvc.HeaderText
                xlexcel.Rows(1).Font.Bold = True
            Next


            For i As Integer = 0 To dGV.RowCount - 1
                col = 0
                For Each dgvc As DataGridViewColumn In dGV.Columns
                    col += 1
                    'For Copy/Past function
                    xlexcel.Cells.Item(i + 2, col) = "'" & dGV.Item(col - 1, i).Value
                Next
            Next
            xlWorkSheet.Columns.AutoFit()

            fileisready = False

            Try
                Dim filestream As FileStream = File.OpenWrite(filename)
                filestream.Close()
            Catch ex As Exception
                fileisready = False
            End Try

            ' Removing an existing file first keeps SaveAs from stopping on an overwrite prompt.
            If System.IO.File.Exists(filename) Then System.IO.File.Delete(filename)
            xlWorkBook.SaveAs(filename)
            ' Reopens the saved file and shows Excel, leaving that Excel instance running for the
            ' user.
            xlexcel.Workbooks.Open(filename)

            xlexcel.Visible = True


        Catch ex As Exception
            MsgBox("Exc:" & ex.Message.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first cell of sp_checkspl's first row, or an empty string when no row comes
    ''' back.
    ''' </summary>
    Function checkspl(ByVal user, ByVal right) As String

        Dim r As String = ""
        Dim dt As DataTable
        Dim param(1) As SqlParameter
        param(0) = New SqlParameter("@user", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = user
        param(1) = New SqlParameter("@right", SqlDbType.VarChar, 25)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = right


        dt = New DataTable
        dt = enrcheck("sp_checkspl", param)
        If dt.Rows.Count > 0 Then
            r = dt.Rows(0).Item(0).ToString
        End If
        Return r
    End Function
    Public Sub UnRar(ByVal WorkingDirectory As String, ByVal filepath As String)

        Dim Key As Microsoft.Win32.RegistryKey
        'open the RegistryKey of WinRar
        Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("WinRAR\Shell\Open\Command")
        'get the value of the key
        Dim Value As Object
        Value = Key.GetValue("")
        'close the key
        Dim strvalue As String
        strvalue = Value.ToString
        ' Drops the first character and the last six, so a command shaped like "<exe>" "%1"
        ' becomes the bare executable path.
        strvalue = strvalue.Substring(1, strvalue.Length - 7)
        Key.Close()

        'create the arguments
        Dim strArguments As String
        ' X extracts with full paths; the archive is followed by the destination folder, each
        ' quoted so spaces in paths survive.
        strArguments = " X  """ & filepath & """  """ & WorkingDirectory & """"

        Dim Info As New System.Diagnostics.ProcessStartInfo
        ' Shell execution is off so FileName is started directly as an executable with the given
        ' working directory.
        Info.UseShellExecute = False
        Info.FileName = strvalue
        Info.Arguments = strArguments
        Info.WindowStyle = ProcessWindowStyle.Hidden
        Info.WorkingDirectory = WorkingDirectory
        Dim Extract As New System.Diagnostics.Process
        Extract.StartInfo = Info
        ' The caller opens the extracted files next, so the extraction is waited for.
        Extract.Start()
        Extract.WaitForExit()

    End Sub

    ''' <summary>
    ''' The dates go in as VarChar(10); if building the call throws, the error is shown and the
    ''' function returns Nothing rather than a table.
    ''' </summary>
    Public Function ExportDuesdata(ByVal td1, ByVal td2, ByVal spname) As DataTable
        Dim param1(1) As SqlParameter
        Dim dt As DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            param1(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = td2
            dt = New DataTable
            dt = enrcheck(spname, param1)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    Public Function fnExportNEFTModifyDetails(ByVal td1, ByVal td2, ByVal Options, ByVal spname) As DataTable
        Dim param1(2) As SqlParameter
        Dim dt As DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            param1(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = td2
            param1(2) = New SqlParameter("@option", SqlDbType.VarChar, 10)
            param1(2).Direction = ParameterDirection.Input
            param1(2).Value = Options
            dt = New DataTable
            dt = enrcheck(spname, param1)
            Return dt
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Function
    ''' <summary>
    ''' Starts with an empty table, so callers get an empty table instead of Nothing when an error
    ''' is reported.
    ''' </summary>
    Public Function ExportFullDataCor(ByVal td1, ByVal spname) As DataTable
        Dim param1(0) As SqlParameter
        Dim dt As New DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            dt = enrcheck(spname, param1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Mobile number goes in as VarChar(12) next to the single date.
    ''' </summary>
    Public Function ExportFullDataCor1(ByVal td1, ByVal MobNo, ByVal spname) As DataTable
        Dim param1(1) As SqlParameter
        Dim dt As New DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            param1(1) = New SqlParameter("@MobNo", SqlDbType.VarChar, 12)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = MobNo
            dt = enrcheck(spname, param1)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    Public Function ExportdataT(ByVal spname) As DataTable
        Dim dt As New DataTable
        Try
            dt = enrcheckT(spname)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Returns a message only when the first cell of the result contains "Time out"; otherwise it
    ''' returns an empty string, also after an exception that was reported.
    ''' </summary>
    Public Function prepareexportcp(ByVal td1, ByVal td2, ByVal pname, ByVal spname) As String
        Dim param(3) As SqlParameter
        Dim r, ex As String
        ex = ""
        Dim dt As DataTable
        Try
            param(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = td1
            param(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = td2
            param(2) = New SqlParameter("@centre", SqlDbType.VarChar, 200)
            param(2).Direction = ParameterDirection.Input
            ' A "*" in CENTRES is not sent as is; DEFAULTRCCODE takes its place.
            If CENTRES = "*" Then
                param(2).Value = DEFAULTRCCODE
            Else
                param(2).Value = CENTRES
            End If

            param(3) = New SqlParameter("@param", SqlDbType.VarChar, 200)
            param(3).Direction = ParameterDirection.Input
            param(3).Value = pname
            dt = New DataTable
            dt = enrcheck(spname, param)
            If dt.Rows.Count > 0 Then
                r = dt.Rows(0).Item(0).ToString
                If InStr(r, "Time out") > 0 Then
                    ex = "Time out Error! Please try after some time"
                End If
            End If

        Catch ex11 As Exception
            MsgBox(ex11.ToString)
        End Try
        Return ex

    End Function
    ''' <summary>
    ''' The result table is discarded, so only the procedure's own effects on the database count.
    ''' </summary>
    Public Sub prepareexportcor(ByVal td1, ByVal spname)
        Dim param1(0) As SqlParameter
        Dim dt As DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            dt = New DataTable
            dt = enrcheck(spname, param1)
        Catch ex11 As Exception
            MsgBox(ex11.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Sends CENTRES unchanged, with no "*" substitution, and discards the result table.
    ''' </summary>
    Public Sub prepareexportc(ByVal td1, ByVal td2, ByVal spname)
        Dim param1(2) As SqlParameter
        Dim dt As DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            param1(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = td2
            param1(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            param1(2).Direction = ParameterDirection.Input
            param1(2).Value = CENTRES
            dt = New DataTable
            dt = enrcheck(spname, param1)
        Catch ex11 As Exception
            MsgBox(ex11.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Same parameters as prepareexportc, but the table is returned, and an empty table comes back
    ''' when an error is reported.
    ''' </summary>
    Public Function prepareexportc1(ByVal td1, ByVal td2, ByVal spname) As DataTable
        Dim param1(2) As SqlParameter
        Dim dt As New DataTable
        Try
            param1(0) = New SqlParameter("@date1", SqlDbType.VarChar, 10)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = td1
            param1(1) = New SqlParameter("@date2", SqlDbType.VarChar, 10)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = td2
            param1(2) = New SqlParameter("@centres", SqlDbType.VarChar, 200)
            param1(2).Direction = ParameterDirection.Input
            param1(2).Value = CENTRES

            dt = enrcheck(spname, param1)
        Catch ex11 As Exception
            MsgBox(ex11.ToString)
        End Try
        Return dt
    End Function
End Module

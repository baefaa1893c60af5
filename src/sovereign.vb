' Wraps stored-procedure calls, string validation, fiscal-year labels, an SMS send and a
' digit-derived code as shared helpers with no instance state. The data helpers each open a fresh
' SqlConnection (CN4 or CN1), run a named stored procedure into a new DataTable, then dispose the
' command and close the connection before returning. The "p" variants take a caller-built command
' so its parameters travel with it. OpenConnection and CloseConnection are meant to be used as a
' pair around caller-managed work.
Imports System.Data.SqlClient
Imports System.Text.RegularExpressions
Public Class sovereign
    ''' <summary>
    ''' Runs a parameterless stored procedure on CN4 and returns its first result set; the command
    ''' keeps the default timeout.
    ''' </summary>
    Public Shared Function getsdata(ByVal sp_name) As DataTable
        Dim conn As New SqlConnection(CN4)
        conn.Open()
        Dim adp As SqlDataAdapter = New SqlDataAdapter
        Dim cmd As SqlCommand
        Dim ds As DataTable = New DataTable
        cmd = New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = sp_name
        cmd.Connection = conn
        adp = New SqlDataAdapter(cmd)
        adp.Fill(ds)
        cmd.Dispose()
        conn.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Use this variant when the procedure needs parameters: the caller adds them to cmd first. Its
    ''' type, text, connection and a 3000-second timeout are overwritten here, and cmd is disposed
    ''' before return, so the caller must not reuse it.
    ''' </summary>
    Public Shared Function getsdatap(ByVal sp_name, ByVal cmd) As DataTable
        Dim conn As New SqlConnection(CN4)
        conn.Open()
        Dim adp As SqlDataAdapter = New SqlDataAdapter
        Dim ds As DataTable = New DataTable
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = sp_name
        cmd.Connection = conn
        cmd.CommandTimeout = 3000
        adp = New SqlDataAdapter(cmd)
        adp.Fill(ds)
        cmd.Dispose()
        conn.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Same as getsdata but against CN1.
    ''' </summary>
    Public Shared Function getsdata1(ByVal sp_name) As DataTable
        Dim conn As New SqlConnection(CN1)
        conn.Open()
        Dim adp As SqlDataAdapter = New SqlDataAdapter
        Dim cmd As SqlCommand
        Dim ds As DataTable = New DataTable
        cmd = New SqlCommand
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = sp_name
        cmd.Connection = conn
        adp = New SqlDataAdapter(cmd)
        adp.Fill(ds)
        cmd.Dispose()
        conn.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Same contract as getsdatap but against CN1 and with a 200-second timeout.
    ''' </summary>
    Public Shared Function getsdatap1(ByVal sp_name, ByVal cmd) As DataTable
        Dim conn As New SqlConnection(CN1)
        conn.Open()
        Dim adp As SqlDataAdapter = New SqlDataAdapter
        Dim ds As DataTable = New DataTable
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandText = sp_name
        cmd.Connection = conn
        cmd.CommandTimeout = 200
        adp = New SqlDataAdapter(cmd)
        adp.Fill(ds)
        cmd.Dispose()
        conn.Close()
        Return ds
    End Function
    ''' <summary>
    ''' Closing only when the state is Open makes repeated calls, or a call on a connection that
    ''' never opened, harmless.
    ''' </summary>
    Public Shared Sub CloseConnection(ByVal conn As SqlConnection)
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' An open failure is swallowed, so the returned connection may still be closed; callers should
    ''' check State before use.
    ''' </summary>
    Public Shared Function OpenConnection() As SqlConnection
        Dim conn As SqlConnection = New SqlConnection(CN4)

        Try
            conn.Open()
        Catch ex As Exception
        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Accepts a quoted or dot-separated local part that starts and ends with a letter or digit,
    ''' then either a bracketed four-number host or dotted labels ending in 2 to 6 letters.
    ''' </summary>
    Public Shared Function IsValidEmail1(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^(?("")("".+?""@)|(([0-9a-zA-Z]((\.(?!\.))|[-!#\$%&'\*\+/=\?\^`\{\}\|~\w])*)(?<=[0-9a-zA-Z])@))" & "(?(\[)(\[(\d{1,3}\.){3}\d{1,3}\])|(([0-9a-zA-Z][-\w]*[0-9a-zA-Z]\.)+[a-zA-Z]{2,6}))$")
    End Function
    ''' <summary>
    ''' Because of the * quantifier an empty string returns True; the same holds for the two checks
    ''' below, and a Nothing argument makes Regex.IsMatch throw.
    ''' </summary>
    Public Shared Function IsValidalphanumeric(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^[0-9a-zA-Z]*$")
    End Function
    Public Shared Function IsValidalphabet(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^[a-zA-Z]*$")
    End Function
    Public Shared Function IsValidnumeric(ByVal strIn As String) As Boolean
        Return Regex.IsMatch(strIn, "^[0-9]*$")
    End Function
    ''' <summary>
    ''' Returns an April-to-March year label: from April through December, year Y gives Y, a hyphen
    ''' and the last two digits of Y+1; in January to March it starts from Y-1 instead.
    ''' </summary>
    Public Shared Function finday() As String
        Dim fday As String = ""
        ' The string "04" is converted to a number for the comparison, so this is true for months
        ' 4 through 12.
        If Month(Today()) >= "04" And Month(Today()) <= 12 Then
            ' Substring(2, 2) keeps the last two characters of the four-digit year.
            fday = Year(Today()) & "-" & (Year(DateAdd(DateInterval.Year, 1, Today())).ToString().Substring((4 - 2), 2))
        Else
            fday = Year(DateAdd(DateInterval.Year, -1, Today())) & "-" & (Year(Today()).ToString().Substring((4 - 2), 2))
        End If
        Return fday
    End Function
    ''' <summary>
    ''' Returns only the starting year of the same April-based span that finday describes.
    ''' </summary>
    Public Shared Function findfy() As String
        Dim fday As String = ""
        If Month(Today()) >= "04" And Month(Today()) <= 12 Then
            fday = Year(Today()).ToString()
        Else
            fday = Year(DateAdd(DateInterval.Year, -1, Today())).ToString()
        End If
        Return fday
    End Function

    ''' <summary>
    ''' Returns an empty string when the request completes and "Error" if building or sending it
    ''' throws; the response body is not read.
    ''' </summary>
    Public Shared Function sendsms1(ByVal mob As String, ByVal mesg As String) As String
        Dim iid As String = ""
        Try

            Dim Url As String
            ' mob and mesg are appended to the query string exactly as given.
            Url = My.Settings.PrioritySmsUrl & "/api/web2sms.php?workingkey=YOUR_WORKING_KEY&sender=NOTIFY&to=" + mob + "&message=" + mesg
            Dim objResponse As System.IO.StreamReader

            Dim objRequest As System.Net.HttpWebRequest
            Dim objHttpWebResponse As System.Net.HttpWebResponse = Nothing
            objRequest = System.Net.WebRequest.Create(Url)
            objHttpWebResponse = objRequest.GetResponse
            objResponse = New System.IO.StreamReader(objHttpWebResponse.GetResponseStream())
            objHttpWebResponse.Close()
        Catch ex As Exception
            iid = "Error"
        End Try
        Return iid
    End Function

    ''' <summary>
    ''' Derives a digit string from at least 19 leading digits of regno; a shorter or non-numeric
    ''' regno makes CInt throw.
    ''' </summary>
    Public Shared Function webcode(ByVal regno)
        Dim code1, code2, code3, code4, code5, code6, code7, code8, code9, code10, code11, code12, code13, part, part1, part2, part3, part4, part5, part6 As String
        Dim total As Integer
        Dim baseCode As String
        ' Sums digits 10 to 15 and 5 to 6; eight digits give at most 72, so the total always fits
        ' in two characters.
        total = (CInt(Mid(regno, 10, 1)) + CInt(Mid(regno, 11, 1)) + CInt(Mid(regno, 12, 1)) + CInt(Mid(regno, 13, 1)) + CInt(Mid(regno, 14, 1)) + CInt(Mid(regno, 15, 1)))
        total = total + (CInt(Mid(regno, 5, 1)) + CInt(Mid(regno, 6, 1)))
        ' Builds a 13-character base: digits 1 to 4, the total padded to two places (5 becomes
        ' "05"), digits 7 to 9, then digits 16 to 19.
        baseCode = Mid(regno, 1, 4) + Right("00" + CStr(total), 2) + Mid(regno, 7, 3) + Mid(regno, 16, 4)
        ' Each base digit is subtracted from a constant, 9 for most positions; the 1, 7 and 3 used
        ' for positions 10 to 12 can give negatives, such as 1 - 9 = -8.
        code1 = CStr(9 - (CInt(Mid(baseCode, 1, 1))))
        code2 = CStr(9 - (CInt(Mid(baseCode, 2, 1))))
        code3 = CStr(9 - (CInt(Mid(baseCode, 3, 1))))
        code4 = CStr(9 - (CInt(Mid(baseCode, 4, 1))))
        code5 = CStr(9 - (CInt(Mid(baseCode, 5, 1))))
        code6 = CStr(9 - (CInt(Mid(baseCode, 6, 1))))
        code7 = CStr(9 - (CInt(Mid(baseCode, 7, 1))))
        code8 = CStr(9 - (CInt(Mid(baseCode, 8, 1))))
        code9 = CStr(9 - (CInt(Mid(baseCode, 9, 1))))
        code10 = CStr(1 - (CInt(Mid(baseCode, 10, 1))))
        code11 = CStr(7 - (CInt(Mid(baseCode, 11, 1))))
        code12 = CStr(3 - (CInt(Mid(baseCode, 12, 1))))
        code13 = CStr(9 - (CInt(Mid(baseCode, 13, 1))))
        part = ""
        ' Each of these blocks combines two values the same way. Both even gives the absolute
        ' difference, so 4 and 6 give 2. Both odd gives the sum. Mixed parity gives the first plus
        ' twice the second.
        If (CInt(code11) Mod 2 = 0) And (CInt(code7) Mod 2 = 0) Then
            If (CInt(code11) - CInt(code7)) >= 0 Then
                part = CStr(CInt(code11) - CInt(code7))
            End If
            If (CInt(code11) - CInt(code7)) < 0 Then
                part = CStr(-1 * (CInt(code11) - CInt(code7)))
            End If
        ElseIf (CInt(code11) Mod 2 <> 0) And (CInt(code7) Mod 2 <> 0) Then
            part = CStr(CInt(code11) + CInt(code7))
        Else
            part = CStr(CInt(code11) + (2 * (CInt(code7))))
        End If
        ' Each combined pair then gets one more value added before being stored in part1 to part6.
        part1 = CStr(CInt(part) + CInt(code13))
        If (CInt(code1) Mod 2 = 0) And (CInt(code9) Mod 2 = 0) Then
            If (CInt(code1) - CInt(code9)) >= 0 Then
                part = CStr(CInt(code1) - CInt(code9))
            End If
            If (CInt(code1) - CInt(code9)) < 0 Then
                part = CStr(-1 * (CInt(code1) - CInt(code9)))
            End If
        ElseIf (CInt(code1) Mod 2 <> 0) And (CInt(code9) Mod 2 <> 0) Then
            part = CStr(CInt(code1) + CInt(code9))
        Else
            part = CStr(CInt(code1) + (2 * (CInt(code9))))
        End If
        part2 = CStr(CInt(part) + CInt(code11))
        If (CInt(code2) Mod 2 = 0) And (CInt(code6) Mod 2 = 0) Then
            If (CInt(code2) - CInt(code6)) >= 0 Then
                part = CStr(CInt(code2) - CInt(code6))
            End If
            If (CInt(code2) - CInt(code6)) < 0 Then
                part = CStr(-1 * (CInt(code2) - CInt(code6)))
            End If
        ElseIf (CInt(code2) Mod 2 <> 0) And (CInt(code6) Mod 2 <> 0) Then
            part = CStr(CInt(code2) + CInt(code6))
        Else
            part = CStr(CInt(code2) + (2 * (CInt(code6))))
        End If
        part3 = CStr(CInt(part) + CInt(code12))
        If (CInt(code8) Mod 2 = 0) And (CInt(code13) Mod 2 = 0) Then
            If (CInt(code8) - CInt(code13)) >= 0 Then
                part = CStr(CInt(code8) - CInt(code13))
            End If
            If (CInt(code8) - CInt(code13)) < 0 Then
                part = CStr(-1 * (CInt(code8) - CInt(code13)))
            End If
        ElseIf (CInt(code8) Mod 2 <> 0) And (CInt(code13) Mod 2 <> 0) Then
            part = CStr(CInt(code8) + CInt(code13))
        Else
            part = CStr(CInt(code8) + (2 * (CInt(code13))))
        End If
        part4 = CStr(CInt(part) + CInt(code13))
        If (CInt(code3) Mod 2 = 0) And (CInt(code4) Mod 2 = 0) Then
            If (CInt(code3) - CInt(code4)) >= 0 Then
                part = CStr(CInt(code3) - CInt(code4))
            End If
            If (CInt(code3) - CInt(code4)) < 0 Then
                part = CStr(-1 * (CInt(code3) - CInt(code4)))
            End If
        ElseIf (CInt(code3) Mod 2 <> 0) And (CInt(code4) Mod 2 <> 0) Then
            part = CStr(CInt(code3) + CInt(code4))
        Else
            part = CStr(CInt(code3) + (2 * (CInt(code4))))
        End If
        part5 = CStr(CInt(part) + CInt(code12))
        If (CInt(code12) Mod 2 = 0) And (CInt(code5) Mod 2 = 0) Then
            If (CInt(code12) - CInt(code5)) >= 0 Then
                part = CStr(CInt(code12) - CInt(code5))
            End If
            If (CInt(code12) - CInt(code5)) < 0 Then
                part = CStr(-1 * (CInt(code12) - CInt(code5)))
            End If
        ElseIf (CInt(code12) Mod 2 <> 0) And (CInt(code5) Mod 2 <> 0) Then
            part = CStr(CInt(code12) + CInt(code5))
        Else
            part = CStr(CInt(code12) + (2 * (CInt(code5))))
        End If
        part6 = CStr(CInt(part) + CInt(code11))
        ' The result concatenates part1 to part6 and code10, so a negative code10 adds a minus
        ' sign.
        part = Trim(part1) + Trim(part2) + Trim(part3) + Trim(part4) + Trim(part5) + Trim(part6) + Trim(code10)
        ' Removing every "0" and "1" means the output length varies and can even be empty.
        part = Replace(part, "0", "")
        part = Replace(part, "1", "")
        Return part
    End Function
End Class

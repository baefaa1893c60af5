' Holds shared session state for the forms, a routine that turns a 13-character input into a short
' digit code, routines that empty the panels of Eform1's two split containers, and a family of
' stored-procedure runners. Each runner builds a StoredProcedure SqlCommand from a procedure name,
' optionally attaches caller-built parameters, takes a connection from an Open helper bound to one
' of the connection-string fields, fills a DataTable and closes the connection. Runners never
' throw from the fill; a failure comes back as a one-column "desc" table holding the error text.
' The connection-string fields must be assigned before any runner or Open helper is called.
Imports System.Data.SqlClient
Partial Module global1
    Public e_exception, e_error As String
    Public way As String
    ''' <summary>
    ''' These are Object, so any value fits, but clearvarirables resets them to "" rather than
    ''' Nothing, so callers testing for "no current record" must compare against "".
    ''' </summary>
    Public current_regno, current_eno, current_centre, current_program, current_feeplan, current_formdate, current_batch As Object
    ''' <summary>
    ''' This set is reset only by FGS_clearvarirables; clearvarirables leaves it untouched, so the
    ''' two groups can be cleared independently.
    ''' </summary>
    Public FGS_current_regno, FGS_current_centre, FGS_current_feeplan As Object

    Public Sub FGS_clearvarirables()

        FGS_current_regno = "" : FGS_current_centre = "" : FGS_current_feeplan = ""
    End Sub
    Private ReadOnly d(,) As Integer = {{0, 1, 2, 3, 4, 5, 6, 7, 8, 9}, {1, 2, 3, 4, 0, 6, 7, 8, 9, 5}, {2, 3, 4, 0, 1, 7, 8, 9, 5, 6}, {3, 4, 0, 1, 2, 8, 9, 5, 6, 7}, {4, 0, 1, 2, 3, 9, 5, 6, 7, 8}, {5, 9, 8, 7, 6, 0, 4, 3, 2, 1}, {6, 5, 9, 8, 7, 1, 0, 4, 3, 2}, {7, 6, 5, 9, 8, 2, 1, 0, 4, 3}, {8, 7, 6, 5, 9, 3, 2, 1, 0, 4}, {9, 8, 7, 6, 5, 4, 3, 2, 1, 0}}

    ''' <summary>
    ''' Besides the current_ fields this also blanks way and both error strings, so call it only
    ''' when that state should be discarded too.
    ''' </summary>
    Public Sub clearvarirables()
        current_eno = "" : current_regno = "" : current_centre = ""
        current_program = "" : current_feeplan = "" : current_formdate = ""
        current_batch = "" : way = ""
        e_exception = "" : e_error = ""

    End Sub
    ''' <summary>
    ''' Builds a code from the 13 characters of tenrol: each character is complemented, six pairs of
    ''' weights are combined by parity and offset by a third weight, and the results are joined and
    ''' stripped of every 0 and 1.
    ''' </summary>
    Public Function Enowac(ByVal tenrol) As String
        Dim eweight1, eweight2, eweight3, eweight4, eweight5, eweight6, eweight7, eweight8, eweight9 As String
        Dim eweight10, eweight11, eweight12, eweight13 As String
        ' Positions 1-9 and 13 use 9 minus the digit; 10, 11 and 12 use 1, 7 and 3, so those
        ' weights can go negative (digit 5 at position 12 gives -2). Mid past the end returns ""
        ' and Val reads "" or a non-digit as 0, so short input counts as zeros.
        eweight1 = Str(9 - Val(Mid(tenrol, 1, 1)))
        eweight2 = Str(9 - Val(Mid(tenrol, 2, 1)))
        eweight3 = Str(9 - Val(Mid(tenrol, 3, 1)))
        eweight4 = Str(9 - Val(Mid(tenrol, 4, 1)))
        eweight5 = Str(9 - Val(Mid(tenrol, 5, 1)))
        eweight6 = Str(9 - Val(Mid(tenrol, 6, 1)))
        eweight7 = Str(9 - Val(Mid(tenrol, 7, 1)))
        eweight8 = Str(9 - Val(Mid(tenrol, 8, 1)))
        eweight9 = Str(9 - Val(Mid(tenrol, 9, 1)))
        eweight10 = Str(1 - Val(Mid(tenrol, 10, 1)))
        eweight11 = Str(7 - Val(Mid(tenrol, 11, 1)))
        eweight12 = Str(3 - Val(Mid(tenrol, 12, 1)))
        eweight13 = Str(9 - Val(Mid(tenrol, 13, 1)))
        Dim nsweight As String = ""
        Dim tweight1, tweight2, tweight3, tweight4, tweight5, tweight6 As String
        ' Pair rule: both even gives the absolute difference, both odd the sum, mixed parity the
        ' first plus twice the second. Equal even values match neither branch, so nsweight keeps
        ' the previous pair's value ("" read as 0 for this first pair). -3 Mod 2 is -1, so
        ' negative odd weights still fail the even test.
        If (Val(eweight11) Mod 2 = 0 And Val(eweight7) Mod 2 = 0) Then
            If (Val(eweight11) - Val(eweight7) > 0) Then
                nsweight = Str(Val(eweight11) - Val(eweight7))
            End If
            If (Val(eweight11) - Val(eweight7) < 0) Then
                nsweight = Str(-1 * (Val(eweight11) - Val(eweight7)))
            End If
        ElseIf Not (Val(eweight11) Mod 2 = 0) And Not (Val(eweight7) Mod 2 = 0) Then
            nsweight = Str(Val(eweight11) + Val(eweight7))
        Else
            nsweight = Str(Val(eweight11) + 2 * Val(eweight7))
        End If
        ' The six pairs and the weights added afterwards are (11,7)+13, (1,9)+11, (2,6)+12,
        ' (8,13)+13, (3,4)+12 and (12,5)+11.
        tweight1 = Str(Val(nsweight) + Val(eweight13))
        If (Val(eweight1) Mod 2 = 0 And Val(eweight9) Mod 2 = 0) Then
            If (Val(eweight1) - Val(eweight9) > 0) Then
                nsweight = Str(Val(eweight1) - Val(eweight9))
            End If
            If (Val(eweight1) - Val(eweight9) < 0) Then
                nsweight = Str(-1 * (Val(eweight1) - Val(eweight9)))
            End If
        ElseIf Not (Val(eweight1) Mod 2 = 0) And Not (Val(eweight9) Mod 2 = 0) Then
            nsweight = Str(Val(eweight1) + Val(eweight9))
        Else
            nsweight = Str(Val(eweight1) + 2 * Val(eweight9))
        End If
        tweight2 = Str(Val(nsweight) + Val(eweight11))
        If (Val(eweight2) Mod 2 = 0 And Val(eweight6) Mod 2 = 0) Then
            If (Val(eweight2) - Val(eweight6) > 0) Then
                nsweight = Str(Val(eweight2) - Val(eweight6))
            End If
            If (Val(eweight2) - Val(eweight6) < 0) Then
                nsweight = Str(-1 * (Val(eweight2) - Val(eweight6)))
            End If
        ElseIf Not (Val(eweight2) Mod 2 = 0) And Not (Val(eweight6) Mod 2 = 0) Then
            nsweight = Str(Val(eweight2) + Val(eweight6))
        Else
            nsweight = Str(Val(eweight2) + 2 * Val(eweight6))
        End If
        tweight3 = Str(Val(nsweight) + Val(eweight12))
        If (Val(eweight8) Mod 2 = 0 And Val(eweight13) Mod 2 = 0) Then
            If (Val(eweight8) - Val(eweight13) > 0) Then
                nsweight = Str(Val(eweight8) - Val(eweight13))
            End If
            If (Val(eweight8) - Val(eweight13) < 0) Then
                nsweight = Str(-1 * (Val(eweight8) - Val(eweight13)))
            End If
        ElseIf Not (Val(eweight8) Mod 2 = 0) And Not (Val(eweight13) Mod 2 = 0) Then
            nsweight = Str(Val(eweight8) + Val(eweight13))
        Else
            nsweight = Str(Val(eweight8) + 2 * Val(eweight13))
        End If
        tweight4 = Str(Val(nsweight) + Val(eweight13))
        If (Val(eweight3) Mod 2 = 0 And Val(eweight4) Mod 2 = 0) Then
            If (Val(eweight3) - Val(eweight4) > 0) Then
                nsweight = Str(Val(eweight3) - Val(eweight4))
            End If
            If (Val(eweight3) - Val(eweight4) < 0) Then
                nsweight = Str(-1 * (Val(eweight3) - Val(eweight4)))
            End If
        ElseIf Not (Val(eweight3) Mod 2 = 0) And Not (Val(eweight4) Mod 2 = 0) Then
            nsweight = Str(Val(eweight3) + Val(eweight4))
        Else
            nsweight = Str(Val(eweight3) + 2 * Val(eweight4))
        End If
        tweight5 = Str(Val(nsweight) + Val(eweight12))
        If (Val(eweight12) Mod 2 = 0 And Val(eweight5) Mod 2 = 0) Then
            If (Val(eweight12) - Val(eweight5) > 0) Then
                nsweight = Str(Val(eweight12) - Val(eweight5))
            End If
            If (Val(eweight12) - Val(eweight5) < 0) Then
                nsweight = Str(-1 * (Val(eweight12) - Val(eweight5)))
            End If
        ElseIf Not (Val(eweight12) Mod 2 = 0) And Not (Val(eweight5) Mod 2 = 0) Then
            nsweight = Str(Val(eweight12) + Val(eweight5))
        Else
            nsweight = Str(Val(eweight12) + 2 * Val(eweight5))
        End If
        tweight6 = Str(Val(nsweight) + Val(eweight11))
        ' Trim drops the leading space Str gives non-negative numbers, but minus signs stay in the
        ' string. Example: "1234567890123" gives totals 10, 14, 11, 19, 17, 15 plus weight 1,
        ' joined as "1014111917151".
        Enowac = Trim(tweight1) + Trim(tweight2) + Trim(tweight3) + Trim(tweight4) + Trim(tweight5) + Trim(tweight6) + Trim(eweight10)
        ' After both removals the example becomes "4975"; the result length varies and is "" when
        ' every character is 0 or 1.
        Enowac = Replace(Enowac, "0", "")
        Enowac = Replace(Enowac, "1", "")
    End Function
    Public Sub clearpanel11()
        ' Removing from the last index down keeps the remaining indices valid as the collection
        ' shrinks; Remove detaches controls without disposing them.
        For i As Integer = Eform1.SplitContainer1.Panel1.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer1.Panel1.Controls.Remove(Eform1.SplitContainer1.Panel1.Controls(i))
        Next
    End Sub
    Public Sub clearpanel12()
        For i As Integer = Eform1.SplitContainer1.Panel2.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer1.Panel2.Controls.Remove(Eform1.SplitContainer1.Panel2.Controls(i))
        Next
    End Sub
    Public Sub clearpanel21()
        For i As Integer = Eform1.SplitContainer2.Panel1.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer2.Panel1.Controls.Remove(Eform1.SplitContainer2.Panel1.Controls(i))
        Next
    End Sub
    Public Sub clearpanel22()
        For i As Integer = Eform1.SplitContainer2.Panel2.Controls.Count - 1 To 0 Step -1
            Eform1.SplitContainer2.Panel2.Controls.Remove(Eform1.SplitContainer2.Panel2.Controls(i))
        Next
    End Sub
    ''' <summary>
    ''' Runs a parameterless procedure with a 100-second timeout on the connection from
    ''' OpenConnection3N; enrcheck1 and enrcheckCNR differ only in which Open function supplies the
    ''' connection.
    ''' </summary>
    Public Function enrcheck3N(ByVal spname) As DataTable
        Dim data As New DataTable
        ' spname is untyped, so it is converted to the command text at run time.
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection3N()
        Try
            ' If the connection given is still closed, Fill opens it itself and closes it again
            ' afterwards, so a failed open surfaces here as the error row.
            da.Fill(data)
        Catch ex As Exception
            ' On failure the table is reshaped to one "desc" column with a single row starting
            ' "Error ", so callers tell success from failure by inspecting that column.
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        ' Runs on both paths because the Catch swallows every exception from Fill.
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
    Public Function enrcheck1(ByVal spname) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function

    Public Function enrcheckCNR(ByVal spname) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionCNR()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function

    ''' <summary>
    ''' Same pattern with caller-supplied parameters on the OpenConnectionCNR connection.
    ''' </summary>
    Public Function enrcheckCNR1(ByVal spname As Object, ByRef param() As Object) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim p As SqlParameter
        ' Every element of param must be a SqlParameter or the cast throws before the Try; a
        ' parameter already added to one command cannot be added to another, so the array cannot
        ' be reused for a second call.
        For Each p In param
            cmd.Parameters.Add(p)
        Next
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionCNR()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
    ''' <summary>
    ''' Parameterised runner on OpenConnection with a 900-second timeout.
    ''' </summary>
    Public Function enrexp(ByVal spname As Object, ByRef param() As Object) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 900
        Dim p As SqlParameter
        For Each p In param
            cmd.Parameters.Add(p)
        Next
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
    ''' <summary>
    ''' Each Open helper swallows any exception from Open and returns the connection anyway,
    ''' possibly closed, leaving the adapter's own open attempt to report the failure. This one and
    ''' OpenConnectionSA both read CN1SA.
    ''' </summary>
    Public Function OpenConnectionRSA() As SqlConnection
        Dim cn2 As New SqlConnection(CN1SA)
        Try
            cn2.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn2
    End Function
    ''' <summary>
    ''' Reads CN1.
    ''' </summary>
    Public Function OpenConnectionRS() As SqlConnection
        Dim cn2 As New SqlConnection(CN1)
        Try
            cn2.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn2
    End Function
    ''' <summary>
    ''' Reads CNR.
    ''' </summary>
    Public Function OpenConnectionR() As SqlConnection
        Dim cn6 As New SqlConnection(CNR)
        Try
            cn6.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn6
    End Function
    ''' <summary>
    ''' Connection strings read by the Open helpers; they are Object so they must hold a string
    ''' value when a connection is built.
    ''' </summary>
    Public CN1, CNR, CN1SA, CNRA, CNRF As Object
    Public Function OpenConnectionSA() As SqlConnection
        Dim cn2 As New SqlConnection(CN1SA)
        Try
            cn2.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn2
    End Function
    ''' <summary>
    ''' Reads CNRA.
    ''' </summary>
    Public Function OpenConnectionRA() As SqlConnection
        Dim cn6 As New SqlConnection(CNRA)
        Try
            cn6.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn6
    End Function
    ''' <summary>
    ''' Reads CNRF.
    ''' </summary>
    Public Function OpenConnectionRF() As SqlConnection
        Dim cn6 As New SqlConnection(CNRF)
        Try
            cn6.Open()
        Catch ex As Exception
        Finally
        End Try
        Return cn6
    End Function
    ''' <summary>
    ''' enrcheckRSA, enrcheckRS and enrcheckRA share an 800-second timeout and differ only in the
    ''' Open helper they call.
    ''' </summary>
    Public Function enrcheckRSA(ByVal spname As Object, ByRef param() As Object) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim p As SqlParameter
        For Each p In param
            cmd.Parameters.Add(p)
        Next
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionRSA()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
    ''' <summary>
    ''' Uses the CN1 connection through OpenConnectionRS.
    ''' </summary>
    Public Function enrcheckRS(ByVal spname As Object, ByRef param() As Object) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim p As SqlParameter
        For Each p In param
            cmd.Parameters.Add(p)
        Next
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionRS()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
    ''' <summary>
    ''' Uses the CNRA connection through OpenConnectionRA.
    ''' </summary>
    Public Function enrcheckRA(ByVal spname As Object, ByRef param() As Object) As DataTable
        Dim data As New DataTable
        Dim cmd As New SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim p As SqlParameter
        For Each p In param
            cmd.Parameters.Add(p)
        Next
        Dim da As New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionRA()
        Try
            da.Fill(data)
        Catch ex As Exception
            data.Columns.Add("desc", System.Type.GetType("System.String"))
            data.Rows.Add("Error " & ex.ToString)
        Finally
        End Try
        Call CloseConnection(cmd.Connection)
        Return data
    End Function
End Module

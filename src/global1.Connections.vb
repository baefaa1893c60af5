' Runs SQL Server stored procedures for the rest of the program and returns their result sets as a
' DataTable, or as a DataSet in enrcheckFds. Each enrcheck variant builds a StoredProcedure
' SqlCommand, attaches the caller's SqlParameter objects, and takes a newly created connection
' from the matching OpenConnection function. It then fills through a SqlDataAdapter and releases
' the connection with CloseConnection. The variants differ mainly in which connection string they
' open against and how many seconds the command may run. Apart from enrcheckFds, a failure is not
' thrown: it comes back as a one-column table named desc whose single row starts with "Error ", so
' callers must inspect the table to tell failure from data.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports ExcelExportJ
Imports System.Drawing.Imaging
Partial Module global1

    ''' <summary>
    ''' Connection string read by OpenConnection2 and OpenConnection4A; declared Object, so its
    ''' value is converted to String when handed to the SqlConnection constructor.
    ''' </summary>
    Public CN2 As Object
    ''' <summary>
    ''' Connection strings read at call time by OpenConnection3, 4, 5, 6 and 3N, so each must be
    ''' assigned before the first enrcheck call that opens against it.
    ''' </summary>
    Public CN3, CN4, CN5, CN6, CN3N As String
    ''' <summary>
    ''' Connection string for OpenConnectionF, which enrcheckF and enrcheckFds use; like CN2 it is
    ''' held as Object and converted when the connection is built.
    ''' </summary>
    Public CNFA As Object

    ''' <summary>
    ''' Runs spname on the OpenConnectionR connection with an 800-second timeout (about 13 minutes).
    ''' For Each casts every element of param to SqlParameter, so any other element type throws
    ''' before a connection is opened. A SqlParameter can sit in only one command's collection, so
    ''' callers need new parameter objects for each call.
    ''' </summary>
    Public Function enrcheckR(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionR()
        Try
            ' If the earlier Open failed, the connection is still closed, and Fill opens it itself
            ' and closes it afterwards. A second failure then surfaces here instead of in
            ' OpenConnectionR.
            da.Fill(dt)
        Catch ex As Exception
            ' Builds the error result: one String column named desc and one row of "Error "
            ' followed by the full exception text, stack trace included.
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        ' Runs after the Try whatever happened, because the Catch takes every Exception.
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Same steps as enrcheckR, but opened through OpenConnectionSA.
    ''' </summary>
    Public Function enrcheckSA(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionSA()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Same steps as enrcheckR, but opened through OpenConnectionRF.
    ''' </summary>
    Public Function enrcheckRF(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 800
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionRF()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Parameterless variant on the CN1 connection with a 500-second timeout. spname is untyped, so
    ''' it arrives as Object and is converted to String for the SqlCommand constructor.
    ''' </summary>
    Public Function enrcheckT(ByVal spname) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 500
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
            ' On failure the connection is also closed inside the Catch. CloseConnection acts only
            ' on an Open connection, so a closed one is passed over.
            CloseConnection(cmd.Connection)
            cmd.Dispose()
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' General-purpose variant on the CN1 connection with a 500-second timeout;
    ''' checkpreviouspendingentry calls it. Parameters are attached as in enrcheckR.
    ''' </summary>
    Public Function enrcheck(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 500
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
            CloseConnection(cmd.Connection)
            cmd.Dispose()
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Same as enrcheck except for the 5000-second limit, about 83 minutes.
    ''' </summary>
    Public Function enrcheckcor(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 5000
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Runs on CN2 through OpenConnection2 with a 100-second timeout.
    ''' </summary>
    Public Function enrcheck2(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection2()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Parameterless counterpart of enrcheck2, on the same CN2 connection and 100-second timeout.
    ''' </summary>
    Public Function enrcheck12(ByVal spname) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection2()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Runs on CN3 through OpenConnection3 with a 100-second timeout.
    ''' </summary>
    Public Function enrcheck3(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection3()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Parameterless counterpart of enrcheck3.
    ''' </summary>
    Public Function enrcheck13(ByVal spname) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection3()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function


    ''' <summary>
    ''' Runs on CN4 through OpenConnection4 with a 100-second timeout.
    ''' </summary>
    Public Function enrcheck4(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Uses OpenConnection4, not OpenConnection4A, so it runs on CN4. It differs from enrcheck4
    ''' only in its 1000-second timeout.
    ''' </summary>
    Public Function enrcheck4A(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 1000
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Parameterless counterpart of enrcheck4.
    ''' </summary>
    Public Function enrcheck14(ByVal spname) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Matches enrcheck4 step for step: CN4 connection, 100-second timeout, caller's parameters.
    ''' </summary>
    Public Function enrcheck14J(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Runs on CN5 through OpenConnection5 with a 1000-second timeout.
    ''' </summary>
    Public Function enrcheck5(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 1000
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection5()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Runs on CN6 with a 10000-second timeout, roughly 2.8 hours.
    ''' </summary>
    Public Function enrcheck6(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 10000
        Dim myParam As SqlParameter
        For Each myParam In param
            cmd.Parameters.Add(myParam)
        Next
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection6()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        Finally
            ' Because the Catch takes every Exception, closing in Finally behaves the same as
            ' closing after End Try in the other variants.
            CloseConnection(cmd.Connection)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Runs on CNFA through OpenConnectionF with a 100-second timeout, and accepts a call that has
    ''' no parameters.
    ''' </summary>
    Public Function enrcheckF(ByVal spname As String, ByRef param() As Object) As DataTable
        Dim dt As New DataTable
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 100
        Dim myParam As SqlParameter
        ' A caller with no parameters passes a one-element array holding Nothing, and no
        ' parameters are attached. An empty array throws IndexOutOfRangeException here, before the
        ' Try.
        If Not IsNothing(param(0)) Then
            For Each myParam In param
                cmd.Parameters.Add(myParam)
            Next
        End If
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionF()
        Try
            da.Fill(dt)
        Catch ex As Exception
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        Finally
            CloseConnection(cmd.Connection)
        End Try


        Return dt
    End Function

    ''' <summary>
    ''' Returns every result set of the procedure as a DataSet on CNFA, with a 500-second timeout.
    ''' The Nothing-first-element rule of enrcheckF applies to param.
    ''' </summary>
    Public Function enrcheckFds(ByVal spname As String, ByRef param() As Object) As DataSet
        Dim dt As New DataSet
        Dim cmd As New SqlClient.SqlCommand(spname)
        cmd.CommandType = CommandType.StoredProcedure
        cmd.CommandTimeout = 500
        Dim myParam As SqlParameter
        If Not IsNothing(param(0)) Then
            For Each myParam In param
                cmd.Parameters.Add(myParam)
            Next
        End If
        Dim da = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnectionF()
        Try
            ' Each result set becomes its own table: Table, Table1, and so on. After a failure the
            ' DataSet is returned as Fill left it, which may hold no tables.
            da.Fill(dt)
        Catch ex As Exception
            ' Shows the error to the user instead of returning it. The text is cut at the 1-based
            ' position of the first "at" found from character 10 onward. If that "at" begins at
            ' position 40, the first 40 characters are shown, ending with its "a". If no "at"
            ' follows, InStr gives 0 and the message is empty.
            MsgBox(ex.ToString.Substring(0, InStr(10, ex.ToString, "at")))
        End Try
        CloseConnection(cmd.Connection)
        Return dt
    End Function

    ''' <summary>
    ''' Creates a connection on CN1 and tries to open it. If Open throws, the exception is discarded
    ''' and the unopened connection is still returned, so the problem reappears when Fill tries to
    ''' open it.
    ''' </summary>
    Public Function OpenConnection() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN1)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same open-and-swallow pattern for the CNR string.
    ''' </summary>
    Public Function OpenConnectionCNR() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CNR)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CN2.
    ''' </summary>
    Public Function OpenConnection2() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN2)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CN3.
    ''' </summary>
    Public Function OpenConnection3() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN3)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function


    ''' <summary>
    ''' Same pattern for CN3N.
    ''' </summary>
    Public Function OpenConnection3N() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN3N)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CN5.
    ''' </summary>
    Public Function OpenConnection5() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN5)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CN4.
    ''' </summary>
    Public Function OpenConnection4() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN4)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    Public Function OpenConnection4A() As SqlClient.SqlConnection
        ' Reads CN2, the same string OpenConnection2 uses, not CN4.
        Dim conn = New SqlConnection(CN2)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CN6.
    ''' </summary>
    Public Function OpenConnection6() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CN6)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function

    ''' <summary>
    ''' Same pattern for CNFA.
    ''' </summary>
    Public Function OpenConnectionF() As SqlClient.SqlConnection
        Dim conn = New SqlConnection(CNFA)
        Try
            conn.Open()
        Catch ex As Exception

        End Try
        Return conn
    End Function


    ''' <summary>
    ''' Closes only a connection in the Open state; a Closed or Broken one is left as it is. A
    ''' Nothing argument throws NullReferenceException on the State read.
    ''' </summary>
    Public Sub CloseConnection(ByVal conn As SqlConnection)
        If conn.State = ConnectionState.Open Then
            conn.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns the first column of the first row from sp_checkpnr for regno, or -1 when the
    ''' procedure returns no rows.
    ''' </summary>
    Public Function checkpreviouspendingentry(ByVal regno) As Integer
        Dim result As Integer = -1
        Dim param(0) As SqlClient.SqlParameter
        ' The parameter is VarChar of size 25, so a longer regno is cut to its first 25 characters
        ' when sent.
        param(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = regno
        Dim dt = New DataTable
        dt = enrcheck("sp_checkpnr", param)
        If dt.Rows.Count > 0 Then
            ' The value is converted to Integer implicitly. If enrcheck returned its error table,
            ' this cell holds the "Error ..." text, and the conversion throws
            ' InvalidCastException.
            result = dt.Rows(0).Item(0)
        End If
        Return result
    End Function

End Module

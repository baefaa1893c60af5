' SQL Server stand-in (part of stubs/SqlServer): runs what the client asks on MariaDB through MySqlConnector and
' writes the results as TDS tokens. Rewrites only the T-SQL forms the program's own text uses; no general T-SQL engine.
Imports System.Data
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Public Class MariaDb
    ''' <summary>MariaDB server and account (TDS_MARIADB overrides); the database comes from the login.</summary>
    Public Shared ReadOnly Account As String = If(Environment.GetEnvironmentVariable("TDS_MARIADB"),
        "Server=/run/mysqld/mysqld.sock;User ID=tds;Password=tds")
    Private ReadOnly conn As MySqlConnection

    Public Sub New(database As String)
        conn = New MySqlConnection(Account & ";Database=" & database & ";AllowUserVariables=true;GuidFormat=None;" &
                                   "ConvertZeroDateTime=true;DefaultCommandTimeout=0;Pooling=false")
        conn.Open()
    End Sub

    Public Sub UseDatabase(name As String)
        If conn.State <> ConnectionState.Open Then conn.Open()
        conn.ChangeDatabase(name)
    End Sub

    Public Sub Close()
        conn.Dispose()
    End Sub

    ''' <summary>
    ''' T-SQL forms of the program's own text SQL, in MariaDB's words: [x], db.dbo.t, db..t, N'..', TOP n,
    ''' GETDATE(), ISNULL(; "select * from f(args)" of a table-valued function becomes "CALL f(args)" (such a
    ''' function is a procedure of the same name in db/). String literals are left alone.
    ''' </summary>
    Public Shared Function Rewrite(sql As String) As String
        Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
        Dim top As String = Nothing
        For i = 0 To parts.Length - 1 Step 2
            Dim s = parts(i)
            If i + 1 < parts.Length AndAlso Regex.IsMatch(s, "(^|[^\w])N$") Then s = s.Substring(0, s.Length - 1)
            s = Regex.Replace(s, "\[([^\]]*)\]", "`$1`")
            s = Regex.Replace(s, "(?i)(`dbo`|\bdbo)\s*\.", "")
            s = s.Replace("..", ".")
            s = Regex.Replace(s, "(?i)\bgetdate\s*\(\s*\)", "NOW()")
            s = Regex.Replace(s, "(?i)\bisnull\s*\(", "IFNULL(")
            s = Regex.Replace(s, "(?i)\b(select\s+(?:distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?\s", Function(m)
                                                                                                  top = m.Groups(2).Value
                                                                                                  Return m.Groups(1).Value
                                                                                              End Function)
            parts(i) = s
        Next
        sql = String.Concat(parts).Trim()
        If top IsNot Nothing Then sql = sql.TrimEnd(";"c) & " LIMIT " & top
        Dim fn = Regex.Match(sql, "(?is)^select\s+\*\s+from\s+([\w`.]+)\s*\((.*)\)\s*;?$")
        If fn.Success Then sql = "CALL " & fn.Groups(1).Value & "(" & fn.Groups(2).Value & ")"
        Return sql
    End Function

    ''' <summary>
    ''' Runs sql with parameters (name without '@' → value) and writes each result set as COLMETADATA, ROWs and a
    ''' done token (DONE in a batch, DONEINPROC in an RPC); a statement without results gives its row count. keep, when
    ''' given, gets the columns and rows of the first result set too.
    ''' </summary>
    Public Sub Execute(sql As String, args As IEnumerable(Of KeyValuePair(Of String, Object)), o As TdsOut, doneToken As Byte,
                       Optional keep As DataTable = Nothing)
        If conn.State <> ConnectionState.Open Then conn.Open()
        Using cmd As New MySqlCommand(sql, conn)
            If args IsNot Nothing Then
                For Each a In args
                    cmd.Parameters.AddWithValue("@" & a.Key, a.Value)
                Next
            End If
            Using r = cmd.ExecuteReader()
                Dim results = 0
                Do
                    If r.FieldCount > 0 Then
                        results += 1
                        Dim types = ColumnTypes(r)
                        o.ColMetadata(Enumerable.Range(0, r.FieldCount).Select(Function(i) r.GetName(i)).ToList(), types)
                        If results > 1 Then keep = Nothing
                        For i = 0 To If(keep Is Nothing, -1, r.FieldCount - 1)
                            keep.Columns.Add(r.GetName(i), r.GetFieldType(i))
                        Next
                        Dim n = 0L
                        Dim values(r.FieldCount - 1) As Object
                        While r.Read()
                            For i = 0 To values.Length - 1
                                values(i) = r.GetValue(i)
                            Next
                            o.Row(types, values)
                            keep?.Rows.Add(values)
                            n += 1
                        End While
                        o.DoneToken(doneToken, TdsOut.MORE Or TdsOut.COUNT, &HC1, n)
                    End If
                Loop While r.NextResult()
                If results = 0 Then o.DoneToken(doneToken, TdsOut.MORE Or TdsOut.COUNT, &HC5, Math.Max(0, r.RecordsAffected))
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' SQL Server's number, severity and text for a MariaDB error. A duplicate key (1062, "Duplicate entry 'v' for key
    ''' 'k'") is error 2627: "Violation of PRIMARY KEY constraint" for the primary key, "UNIQUE KEY constraint" for
    ''' another unique key, in the object table when it is known. Other errors keep MariaDB's number and text.
    ''' </summary>
    Public Shared Function SqlServerError(ex As MySqlException, table As String) As (Number As Integer, Severity As Integer, Message As String)
        Dim dup = Regex.Match(ex.Message, "^Duplicate entry '(.*)' for key '(?:(\w+)\.)?(\w+)'$", RegexOptions.Singleline)
        If ex.Number <> 1062 OrElse Not dup.Success Then Return (ex.Number, 16, ex.Message)
        Dim obj = If(dup.Groups(2).Success, dup.Groups(2).Value, If(table, "").Replace("`", ""))
        Dim key = dup.Groups(3).Value
        Dim primary = key.Equals("PRIMARY", StringComparison.OrdinalIgnoreCase)
        If primary AndAlso obj <> "" Then key = "PK_" & obj
        Return (2627, 14, "Violation of " & If(primary, "PRIMARY", "UNIQUE") & " KEY constraint '" & key & "'. Cannot insert duplicate key" &
                If(obj = "", "", " in object 'dbo." & obj & "'") & ". The duplicate key value is (" & dup.Groups(1).Value & ").")
    End Function

    Private Shared Function ColumnTypes(r As DbDataReader) As List(Of TdsType)
        Dim schema = r.GetColumnSchema()
        Return Enumerable.Range(0, r.FieldCount).Select(Function(i) TdsType.ForColumn(schema(i), r.GetFieldType(i))).ToList()
    End Function

    ''' <summary>
    ''' Calls a stored procedure named as the program writes it ([nav_login], dbo.x, db.dbo.x): the RPC's parameters
    ''' are matched by name (without '@') to the MariaDB procedure's; one not sent is NULL. After sp_fillpreresult3, the
    ''' database server's job puts its rows on the FTP host (PreResult).
    ''' </summary>
    Public Sub CallProcedure(name As String, args As List(Of KeyValuePair(Of String, Object)), o As TdsOut)
        Dim parts = Regex.Replace(name, "[\[\]`]", "").Split("."c)
        Dim proc = parts(parts.Length - 1)
        Dim db = If(parts.Length >= 3 AndAlso parts(0) <> "", parts(0).ToLowerInvariant(), conn.Database)
        Dim declared As New List(Of KeyValuePair(Of String, String))
        Using cmd As New MySqlCommand("SELECT PARAMETER_NAME, PARAMETER_MODE FROM information_schema.PARAMETERS " &
                                      "WHERE SPECIFIC_SCHEMA=@db AND SPECIFIC_NAME=@proc AND ROUTINE_TYPE='PROCEDURE' " &
                                      "AND ORDINAL_POSITION>0 ORDER BY ORDINAL_POSITION", conn)
            cmd.Parameters.AddWithValue("@db", db)
            cmd.Parameters.AddWithValue("@proc", proc)
            Using r = cmd.ExecuteReader()
                While r.Read()
                    declared.Add(New KeyValuePair(Of String, String)(r.GetString(0), r.GetString(1)))
                End While
            End Using
        End Using
        Dim sent As New List(Of KeyValuePair(Of String, Object))
        Dim placeholders As New List(Of String)
        For i = 0 To declared.Count - 1
            If declared(i).Value <> "IN" Then
                placeholders.Add("@_out" & i)
                Continue For
            End If
            Dim want = declared(i).Key
            Dim arg = args.FirstOrDefault(Function(a) String.Equals(a.Key, want, StringComparison.OrdinalIgnoreCase))
            sent.Add(New KeyValuePair(Of String, Object)("p" & i, If(arg.Key Is Nothing, DBNull.Value, arg.Value)))
            placeholders.Add("@p" & i)
        Next
        Dim rows = If(proc.Equals(PreResult.Procedure, StringComparison.OrdinalIgnoreCase), New DataTable(), Nothing)
        Execute("CALL `" & db & "`.`" & proc & "`(" & String.Join(", ", placeholders) & ")", sent, o, TdsOut.DONEINPROC, rows)
        If rows IsNot Nothing Then PreResult.Put(rows)
    End Sub

    ''' <summary>SqlBulkCopy's metadata query: @@trancount, the table's columns (no rows), their collations.</summary>
    Public Sub BulkMetadata(table As String, o As TdsOut)
        Dim int4 As New TdsType(TdsType.INTN, 4)
        o.ColMetadata({""}, {int4})
        o.Row({int4}, {0})
        o.DoneToken(TdsOut.DONE, TdsOut.MORE Or TdsOut.COUNT, &HC1, 1)
        Dim names As New List(Of String), types As List(Of TdsType)
        Using cmd As New MySqlCommand("SELECT * FROM " & Rewrite(table) & " LIMIT 0", conn)
            Using r = cmd.ExecuteReader()
                types = ColumnTypes(r)
                For i = 0 To r.FieldCount - 1
                    names.Add(r.GetName(i))
                Next
            End Using
        End Using
        o.ColMetadata(names, types)
        o.DoneToken(TdsOut.DONE, TdsOut.MORE Or TdsOut.COUNT, &HC1, 0)
        Dim ct = {int4, New TdsType(TdsType.NVARCHAR, 256), New TdsType(TdsType.BIGVARBIN, 5), New TdsType(TdsType.NVARCHAR, 256)}
        o.ColMetadata({"colid", "name", "tds_collation", "collation"}, ct)
        For i = 0 To names.Count - 1
            Dim text = types(i).Code = TdsType.NVARCHAR
            o.Row(ct, {i + 1, names(i), If(text, TdsOut.Collation, Nothing), If(text, "SQL_Latin1_General_CP1_CI_AS", Nothing)})
        Next
        o.DoneToken(TdsOut.DONE, TdsOut.MORE Or TdsOut.COUNT, &HC1, names.Count)
    End Sub

    ''' <summary>A bulk load's rows: one INSERT per row, in one transaction.</summary>
    Public Function Insert(table As String, columns As List(Of String), rows As List(Of Object())) As Integer
        If conn.State <> ConnectionState.Open Then conn.Open()
        Dim sql = "INSERT INTO " & table & " (" & String.Join(", ", columns.Select(Function(c) "`" & c & "`")) & ") VALUES (" &
                  String.Join(", ", columns.Select(Function(c, i) "@v" & i)) & ")"
        Using tx = conn.BeginTransaction()
            For Each row In rows
                Using cmd As New MySqlCommand(sql, conn, tx)
                    For i = 0 To row.Length - 1
                        cmd.Parameters.AddWithValue("@v" & i, row(i))
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
            tx.Commit()
        End Using
        Return rows.Count
    End Function
End Class

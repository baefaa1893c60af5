' Stand-in for System.Data.OleDb's Excel providers (Microsoft.ACE.OLEDB.12.0 / Microsoft.Jet.OLEDB.4.0),
' which Mono does not have (its OleDb throws NotImplementedException). This file is compiled into the
' program, so these types take the place of the framework's types of the same names. Only the members the
' program calls are here: the sheet list from GetOleDbSchemaTable(Tables) ("Sheet1$") and
' "SELECT *[, 'literal'] FROM [Sheet1$]" into a DataTable, read from the .xls/.xlsx file with ExcelDataReader.

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbSchemaGuid
        Public Shared ReadOnly Tables As Guid = New Guid("c8b52229-5cf3-11ce-ade5-00aa0044773d")
    End Class

    ''' <summary>Created by the program and never used.</summary>
    Public Class OleDbCommand
    End Class

    ''' <summary>Created by the program and never used.</summary>
    Public Class OleDbCommandBuilder
    End Class

    Public Class OleDbConnection
        Implements IDisposable

        Private _state As ConnectionState = ConnectionState.Closed
        Private _sheets As List(Of KeyValuePair(Of String, List(Of Object())))

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Property ConnectionString As String = ""

        Public ReadOnly Property State As ConnectionState
            Get
                Return _state
            End Get
        End Property

        Public Sub Open()
            _sheets = ReadWorkbook()
            _state = ConnectionState.Open
        End Sub

        Public Sub Close()
            _sheets = Nothing
            _state = ConnectionState.Closed
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub

        Private Function Setting(ByVal key As String) As String
            Dim b As New Common.DbConnectionStringBuilder()
            b.ConnectionString = ConnectionString
            Dim v As Object = Nothing
            If b.TryGetValue(key, v) Then Return CStr(v)
            Return ""
        End Function

        ''' <summary>HDR=NO in Extended Properties: no header row, columns are F1, F2 ...</summary>
        Friend ReadOnly Property HasHeaders As Boolean
            Get
                Dim ext As String = Setting("Extended Properties").Replace(" ", "")
                Return ext.IndexOf("HDR=NO", StringComparison.OrdinalIgnoreCase) < 0
            End Get
        End Property

        Private Function ReadWorkbook() As List(Of KeyValuePair(Of String, List(Of Object())))
            Dim result As New List(Of KeyValuePair(Of String, List(Of Object())))
            Using fs As New IO.FileStream(Setting("Data Source"), IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.ReadWrite)
                Using reader As ExcelDataReader.IExcelDataReader = ExcelDataReader.ExcelReaderFactory.CreateReader(fs)
                    Do
                        Dim rows As New List(Of Object())
                        While reader.Read()
                            Dim vals(reader.FieldCount - 1) As Object
                            For i As Integer = 0 To reader.FieldCount - 1
                                vals(i) = reader.GetValue(i)
                            Next
                            rows.Add(vals)
                        End While
                        result.Add(New KeyValuePair(Of String, List(Of Object()))(reader.Name, rows))
                    Loop While reader.NextResult()
                End Using
            End Using
            Return result
        End Function

        ''' <summary>The rows of a sheet; the file is read again when the connection is closed, as Fill opens it itself.</summary>
        Friend Function SheetRows(ByVal tableName As String) As List(Of Object())
            Dim sheets As List(Of KeyValuePair(Of String, List(Of Object()))) = If(_sheets, ReadWorkbook())
            Dim name As String = tableName.Trim("'"c)
            If name.EndsWith("$") Then name = name.Substring(0, name.Length - 1)
            For Each s As KeyValuePair(Of String, List(Of Object())) In sheets
                If String.Equals(s.Key, name, StringComparison.OrdinalIgnoreCase) Then Return s.Value
            Next
            Throw New InvalidOperationException("The Microsoft Access database engine could not find the object '" & tableName & "'.")
        End Function

        ''' <summary>Tables: one row per sheet, TABLE_NAME "Name$" (quoted when the name has spaces), sorted by name.</summary>
        Public Function GetOleDbSchemaTable(ByVal schema As Guid, ByVal restrictions As Object()) As DataTable
            ' The schema Guid and restrictions are ignored, so the sheet list is returned for any
            ' schema, whereas the provider returns the rowset of the schema asked for, filtered by
            ' the restrictions.
            If _state <> ConnectionState.Open Then Throw New InvalidOperationException("The connection is closed.")
            Dim dt As New DataTable("Tables")
            dt.Columns.Add("TABLE_CATALOG", GetType(String))
            dt.Columns.Add("TABLE_SCHEMA", GetType(String))
            dt.Columns.Add("TABLE_NAME", GetType(String))
            dt.Columns.Add("TABLE_TYPE", GetType(String))
            Dim names As New List(Of String)
            For Each s As KeyValuePair(Of String, List(Of Object())) In _sheets
                Dim n As String = s.Key & "$"
                If Text.RegularExpressions.Regex.IsMatch(s.Key, "[^A-Za-z0-9_]") Then n = "'" & n & "'"
                names.Add(n)
            Next
            names.Sort(StringComparer.OrdinalIgnoreCase)
            For Each n As String In names
                dt.Rows.Add(DBNull.Value, DBNull.Value, n, "TABLE")
            Next
            Return dt
        End Function
    End Class

    Public Class OleDbDataAdapter
        Implements IDisposable

        Private ReadOnly _sql As String
        Private ReadOnly _conn As OleDbConnection

        Public Sub New()
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            _sql = selectCommandText
            _conn = selectConnection
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

        ''' <summary>Runs "SELECT items FROM [sheet$]" (items: *, a column name, or a 'literal', which Jet names
        ''' Expr1000, Expr1001 ...) into dataTable: columns it already has are filled by name, others are added.</summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Dim m As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(_sql,
                "^\s*SELECT\s+(?<items>.+?)\s+FROM\s+\[(?<t>[^\]]+)\]\s*;?\s*$",
                Text.RegularExpressions.RegexOptions.IgnoreCase Or Text.RegularExpressions.RegexOptions.Singleline)
            ' Any WHERE, ORDER BY, join or other clause makes this stub throw, whereas the ACE and
            ' Jet providers run such SQL.
            If Not m.Success Then Throw New NotSupportedException("Only SELECT ... FROM [sheet$] is read: " & _sql)
            Dim rows As List(Of Object()) = _conn.SheetRows(m.Groups("t").Value)

            ' The sheet's columns: up to the last one that holds anything; names from the header row.
            Dim width As Integer = 0
            For Each r As Object() In rows
                For i As Integer = r.Length - 1 To 0 Step -1
                    If Not IsEmpty(r(i)) Then width = Math.Max(width, i + 1) : Exit For
                Next
            Next
            Dim first As Integer = 0
            Dim names As New List(Of String)
            For i As Integer = 0 To width - 1
                Dim n As String = ""
                If _conn.HasHeaders AndAlso rows.Count > 0 AndAlso i < rows(0).Length AndAlso Not IsEmpty(rows(0)(i)) Then n = Convert.ToString(rows(0)(i), Globalization.CultureInfo.InvariantCulture).Trim()
                If n = "" OrElse names.Contains(n, StringComparer.OrdinalIgnoreCase) Then n = "F" & (i + 1)
                names.Add(n)
            Next
            If _conn.HasHeaders AndAlso rows.Count > 0 Then first = 1
            Dim data As New List(Of Object())
            For k As Integer = first To rows.Count - 1
                Dim vals(width - 1) As Object
                Dim any As Boolean = False
                For i As Integer = 0 To width - 1
                    If i < rows(k).Length AndAlso Not IsEmpty(rows(k)(i)) Then vals(i) = rows(k)(i) : any = True
                Next
                If any Then data.Add(vals)
            Next

            ' The select list: each item is a sheet column index, or a literal (index -1).
            Dim outNames As New List(Of String), outIdx As New List(Of Integer), literals As New List(Of Object)
            Dim expr As Integer = 1000
            For Each item As String In Text.RegularExpressions.Regex.Split(m.Groups("items").Value, ",(?=(?:[^']*'[^']*')*[^']*$)")
                Dim it As String = item.Trim()
                If it = "*" Then
                    For i As Integer = 0 To width - 1
                        outNames.Add(names(i)) : outIdx.Add(i) : literals.Add(Nothing)
                    Next
                ElseIf it.StartsWith("'") AndAlso it.EndsWith("'") AndAlso it.Length >= 2 Then
                    outNames.Add("Expr" & expr) : outIdx.Add(-1) : literals.Add(it.Substring(1, it.Length - 2).Replace("''", "'"))
                    expr += 1
                Else
                    Dim col As String = it.Trim("["c, "]"c)
                    Dim idx As Integer = names.FindIndex(Function(n) String.Equals(n, col, StringComparison.OrdinalIgnoreCase))
                    If idx < 0 Then Throw New InvalidOperationException("No value given for one or more required parameters (" & col & ").")
                    outNames.Add(names(idx)) : outIdx.Add(idx) : literals.Add(Nothing)
                End If
            Next

            For j As Integer = 0 To outNames.Count - 1
                If Not dataTable.Columns.Contains(outNames(j)) Then
                    Dim t As Type = GetType(String)
                    If outIdx(j) >= 0 Then t = ColumnType(data, outIdx(j))
                    dataTable.Columns.Add(outNames(j), t)
                End If
            Next
            For Each vals As Object() In data
                Dim row As DataRow = dataTable.NewRow()
                For j As Integer = 0 To outNames.Count - 1
                    Dim v As Object = If(outIdx(j) >= 0, vals(outIdx(j)), literals(j))
                    Dim col As DataColumn = dataTable.Columns(outNames(j))
                    If v Is Nothing Then
                        row(col) = DBNull.Value
                    ElseIf col.DataType Is GetType(String) AndAlso Not TypeOf v Is String Then
                        row(col) = Convert.ToString(v, Globalization.CultureInfo.InvariantCulture)
                    Else
                        row(col) = v
                    End If
                Next
                dataTable.Rows.Add(row)
            Next
            Return data.Count
        End Function

        Private Shared Function IsEmpty(ByVal v As Object) As Boolean
            Return v Is Nothing OrElse TypeOf v Is DBNull OrElse (TypeOf v Is String AndAlso CStr(v).Trim() = "")
        End Function

        ''' <summary>The column's type, as the provider guesses it: the one type all its values share, else text.</summary>
        Private Shared Function ColumnType(ByVal data As List(Of Object()), ByVal idx As Integer) As Type
            Dim t As Type = Nothing
            For Each vals As Object() In data
                If vals(idx) Is Nothing Then Continue For
                If t Is Nothing Then
                    t = vals(idx).GetType()
                ElseIf t IsNot vals(idx).GetType() Then
                    ' Mixed types give text here, judged over every row. The ACE provider instead
                    ' takes the majority type among the first rows it samples (eight by default)
                    ' and returns null for values of other types.
                    Return GetType(String)
                End If
            Next
            Return If(t, GetType(String))
        End Function
    End Class

End Namespace

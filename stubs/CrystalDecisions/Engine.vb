' Stand-in for SAP Crystal Reports (CrystalDecisions.CrystalReports.Engine), which is not served
' here: only the members MiveZa calls. There are no .rpt layouts: a report's rows come from its data
' source through System.Data.SqlClient with the connection the caller set, and Export writes them
' as a plain PDF table (iTextSharp).
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports CrystalDecisions.Shared
Imports iTextSharp.text
Imports iTextSharp.text.pdf

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class Section
    End Class

    Public Class ReportDefinition
        Public ReadOnly Property Sections As New List(Of Section)
    End Class

    Public Class ReportDocument
        Private rows As DataTable

        Public ReadOnly Property DataSourceConnections As New DataSourceConnections
        Public ReadOnly Property ParameterFields As New ParameterFields
        Public ReadOnly Property ExportOptions As New ExportOptions
        Public ReadOnly Property ReportDefinition As New ReportDefinition
        Public Property RecordSelectionFormula As String = ""

        ''' <summary>
        ''' The stored procedure a typed report runs with its parameter values. When a
        ''' RecordSelectionFormula is set, the rows come instead from the table or view the formula
        ''' names ({table.col} = 'v' [and ...]).
        ''' </summary>
        Public Overridable ReadOnly Property DataSourceName As String
            Get
                Return ""
            End Get
        End Property

        ''' <summary>Drops the rows read so far; the next export or view reads them again.</summary>
        Public Sub Refresh()
            rows = Nothing
        End Sub

        ''' <summary>Closing or disposing the report drops its rows, as Refresh does.</summary>
        Public Sub Close()
            rows = Nothing
        End Sub

        Public Sub Dispose()
            rows = Nothing
        End Sub

        Friend Function GetData() As DataTable
            If rows Is Nothing Then rows = ReadRows()
            Return rows
        End Function

        Private Function ReadRows() As DataTable
            Dim dt As New DataTable(Me.GetType().Name)
            If RecordSelectionFormula = "" And DataSourceName = "" Then Return dt
            Using cn As New SqlConnection(DataSourceConnections(0).ConnectionString)
                Dim cmd As New SqlCommand With {.Connection = cn}
                If RecordSelectionFormula <> "" Then
                    Dim found = Regex.Matches(RecordSelectionFormula, "\{(\w+)\.(\w+)\}\s*=\s*'((?:[^']|'')*)'")
                    If found.Count = 0 Then Throw New InvalidOperationException("Selection formula not understood: " & RecordSelectionFormula)
                    Dim conds As New List(Of String)
                    For i = 0 To found.Count - 1
                        conds.Add(found(i).Groups(2).Value & " = @p" & i)
                        cmd.Parameters.AddWithValue("@p" & i, found(i).Groups(3).Value.Replace("''", "'"))
                    Next
                    cmd.CommandText = "SELECT * FROM " & found(0).Groups(1).Value & " WHERE " & String.Join(" AND ", conds)
                Else
                    cmd.CommandType = CommandType.StoredProcedure
                    cmd.CommandText = DataSourceName
                    For Each f In ParameterFields
                        cmd.Parameters.AddWithValue(f.Name, If(f.CurrentValues.Count > 0, f.CurrentValues(0), DBNull.Value))
                    Next
                End If
                Call New SqlDataAdapter(cmd).Fill(dt)
            End Using
            Return dt
        End Function

        ''' <summary>Writes the report's rows as a PDF table to ExportOptions' DiskFileName.</summary>
        Public Sub Export()
            Dim dt = GetData()
            Dim file = CType(ExportOptions.DestinationOptions, DiskFileDestinationOptions).DiskFileName
            Dim doc As New Document(If(dt.Columns.Count > 6, PageSize.A4.Rotate(), PageSize.A4), 20, 20, 20, 20)
            Using fs As New FileStream(file, FileMode.Create)
                PdfWriter.GetInstance(doc, fs)
                doc.Open()
                doc.Add(New Paragraph(Me.GetType().Name, FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 12)))
                Dim sel = RecordSelectionFormula
                For Each f In ParameterFields
                    sel &= " " & f.Name & "=" & If(f.CurrentValues.Count > 0, f.CurrentValues(0), "")
                Next
                doc.Add(New Paragraph(sel.Trim(), FontFactory.GetFont(FontFactory.HELVETICA, 8)))
                If dt.Columns.Count = 0 Or dt.Rows.Count = 0 Then
                    doc.Add(New Paragraph("No records.", FontFactory.GetFont(FontFactory.HELVETICA, 10)))
                Else
                    Dim head = FontFactory.GetFont(FontFactory.HELVETICA_BOLD, 7)
                    Dim body = FontFactory.GetFont(FontFactory.HELVETICA, 7)
                    Dim t As New PdfPTable(dt.Columns.Count) With {.WidthPercentage = 100, .HeaderRows = 1}
                    For Each c As DataColumn In dt.Columns
                        t.AddCell(New Phrase(c.ColumnName, head))
                    Next
                    For Each r As DataRow In dt.Rows
                        For Each v In r.ItemArray
                            t.AddCell(New Phrase(Text(v), body))
                        Next
                    Next
                    doc.Add(t)
                End If
                doc.Close()
            End Using
        End Sub

        Private Shared Function Text(ByVal v As Object) As String
            If TypeOf v Is Byte() Then Return ""
            If TypeOf v Is Date Then Return CDate(v).ToString(If(CDate(v).TimeOfDay = TimeSpan.Zero, "dd-MM-yyyy", "dd-MM-yyyy HH:mm"))
            Return v.ToString()
        End Function
    End Class

    ''' <summary>Base of the typed reports (one class per .rpt layout).</summary>
    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName As String
        Public Overridable Property NewGenerator As Boolean
        Public Overridable Property FullResourceName As String
    End Class

End Namespace

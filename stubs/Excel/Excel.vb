' Stand-in for Microsoft Excel's COM interop (Microsoft.Office.Interop.Excel): Excel is not on this
' machine. Only the types and members the program calls are here. Workbooks live in EPPlus packages,
' so SaveAs writes a real .xlsx holding what the code put in the cells, and Open reads one.
Imports System.Collections.Generic
Imports System.Diagnostics
Imports System.IO
Imports OfficeOpenXml

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlSheetType
        xlWorksheet = -4167
    End Enum

    Public Enum XlFileFormat
        xlOpenXMLWorkbook = 51
    End Enum

    Public Enum XlSaveAsAccessMode
        xlNoChange = 1
        xlShared = 2
        xlExclusive = 3
    End Enum

    Friend Module Args
        Friend Function IsMissing(ByVal o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is System.Reflection.Missing
        End Function
    End Module

    Public Class Application
        Private ReadOnly _workbooks As Workbooks
        Private _visible As Boolean
        Friend ActiveWorkbook As Workbook

        Public Sub New()
            _workbooks = New Workbooks(Me)
        End Sub

        ''' <summary>Sheets in a new workbook; 3 as in the Excel versions the code was written for.</summary>
        Public Property SheetsInNewWorkbook As Integer = 3

        ''' <summary>Set by the program before Quit; this stand-in asks nothing, so it changes nothing.</summary>
        Public Property DisplayAlerts As Boolean = True

        Public ReadOnly Property Workbooks As Workbooks
            Get
                Return _workbooks
            End Get
        End Property

        Public ReadOnly Property Cells As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Cells
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return ActiveWorkbook.ActiveSheet.Rows
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return ActiveWorkbook.Sheets
            End Get
        End Property

        ''' <summary>Showing Excel shows its open workbooks: each saved one is handed to the desktop.</summary>
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(ByVal value As Boolean)
                If value AndAlso Not _visible Then
                    ' Excel shows itself whether or not a desktop program takes the file.
                    For Each wb As Workbook In _workbooks.List
                        Try
                            If wb.FullName <> "" Then Process.Start(wb.FullName)
                        Catch ex As ComponentModel.Win32Exception
                        End Try
                    Next
                End If
                _visible = value
            End Set
        End Property

        Public Sub Quit()
            For Each wb As Workbook In _workbooks.List.ToArray()
                wb.Close()
            Next
        End Sub
    End Class

    Public Class Workbooks
        Private ReadOnly _app As Application
        Friend ReadOnly List As New List(Of Workbook)

        Friend Sub New(ByVal app As Application)
            _app = app
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return List.Count
            End Get
        End Property

        ''' <summary>
        ''' Template is ignored here, so the workbook always gets blank sheets, whereas Excel builds
        ''' the new workbook from the template file or sheet type given there.
        ''' </summary>
        Public Function Add(Optional ByVal Template As Object = Nothing) As Workbook
            Dim wb As New Workbook(_app, New ExcelPackage(), "")
            For i As Integer = 1 To Math.Max(1, _app.SheetsInNewWorkbook)
                wb.Package.Workbook.Worksheets.Add("Sheet" & i)
            Next
            wb.ActiveSheet = wb.Sheets(1)
            List.Add(wb)
            _app.ActiveWorkbook = wb
            Return wb
        End Function

        ''' <summary>
        ''' UpdateLinks and ReadOnly are ignored in this stub, unlike Excel, which opens the file
        ''' read-only when asked.
        ''' </summary>
        Public Function Open(ByVal Filename As String, Optional ByVal UpdateLinks As Object = Nothing, Optional ByVal [ReadOnly] As Object = Nothing) As Workbook
            Dim full As String = Path.GetFullPath(Filename)
            Dim wb As New Workbook(_app, New ExcelPackage(New FileInfo(full)), full)
            wb.ActiveSheet = wb.Sheets(1)
            List.Add(wb)
            _app.ActiveWorkbook = wb
            Return wb
        End Function
    End Class

    Public Class Workbook
        Private ReadOnly _app As Application
        Private ReadOnly _sheets As Sheets
        Private ReadOnly _wrappers As New Dictionary(Of ExcelWorksheet, Worksheet)
        Private _active As Worksheet
        Friend Package As ExcelPackage
        Private _fullName As String

        Friend Sub New(ByVal app As Application, ByVal package As ExcelPackage, ByVal fullName As String)
            _app = app
            Me.Package = package
            _fullName = fullName
            _sheets = New Sheets(Me)
        End Sub

        Public ReadOnly Property FullName As String
            Get
                Return _fullName
            End Get
        End Property

        Public ReadOnly Property Sheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return _sheets
            End Get
        End Property

        Public Property ActiveSheet As Object
            Get
                Return _active
            End Get
            Friend Set(ByVal value As Object)
                _active = value
            End Set
        End Property

        Friend Sub Activate(ByVal ws As Worksheet)
            _active = ws
            _app.ActiveWorkbook = Me
        End Sub

        Friend Function Wrap(ByVal ws As ExcelWorksheet) As Worksheet
            Dim w As Worksheet = Nothing
            If Not _wrappers.TryGetValue(ws, w) Then
                w = New Worksheet(Me, ws)
                _wrappers(ws) = w
            End If
            Return w
        End Function

        Friend Function SheetList() As List(Of ExcelWorksheet)
            Dim l As New List(Of ExcelWorksheet)
            For Each ws As ExcelWorksheet In Package.Workbook.Worksheets
                l.Add(ws)
            Next
            Return l
        End Function

        Public Sub SaveAs(ByVal Filename As Object, Optional ByVal FileFormat As Object = Nothing, Optional ByVal Password As Object = Nothing,
                          Optional ByVal WriteResPassword As Object = Nothing, Optional ByVal ReadOnlyRecommended As Object = Nothing,
                          Optional ByVal CreateBackup As Object = Nothing, Optional ByVal AccessMode As XlSaveAsAccessMode = XlSaveAsAccessMode.xlNoChange,
                          Optional ByVal ConflictResolution As Object = Nothing, Optional ByVal AddToMru As Object = Nothing,
                          Optional ByVal TextCodepage As Object = Nothing, Optional ByVal TextVisualLayout As Object = Nothing,
                          Optional ByVal Local As Object = Nothing)
            ' Only the file name is used. FileFormat, Password, AccessMode and the rest are
            ' ignored, and an .xlsx package is written whatever the extension, whereas Excel
            ' applies each of them.
            _fullName = Path.GetFullPath(CStr(Filename))
            Package.SaveAs(New FileInfo(_fullName))
        End Sub

        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing, Optional ByVal Filename As Object = Nothing, Optional ByVal RouteWorkbook As Object = Nothing)
            ' When SaveChanges is omitted, the changes are dropped without a word, and with no
            ' file name yet nothing is saved; Excel asks the user in both cases.
            If Not IsMissing(SaveChanges) AndAlso CBool(SaveChanges) Then
                If Not IsMissing(Filename) Then _fullName = Path.GetFullPath(CStr(Filename))
                If _fullName <> "" Then Package.SaveAs(New FileInfo(_fullName))
            End If
            Package.Dispose()
            Dim books As List(Of Workbook) = _app.Workbooks.List
            books.Remove(Me)
            If _app.ActiveWorkbook Is Me Then
                _app.ActiveWorkbook = If(books.Count > 0, books(books.Count - 1), Nothing)
            End If
        End Sub
    End Class

    Public Class Sheets
        Private ReadOnly _book As Workbook

        Friend Sub New(ByVal book As Workbook)
            _book = book
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return _book.SheetList().Count
            End Get
        End Property

        ''' <summary>A sheet by its 1-based position or by its name.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Object
            Get
                Dim l As List(Of ExcelWorksheet) = _book.SheetList()
                If TypeOf Index Is String Then
                    For Each ws As ExcelWorksheet In l
                        If String.Equals(ws.Name, CStr(Index), StringComparison.OrdinalIgnoreCase) Then Return _book.Wrap(ws)
                    Next
                    ' Excel raises a COMException for an unknown name or a bad index; this stub
                    ' throws ArgumentException and IndexOutOfRangeException instead.
                    Throw New ArgumentException("No sheet named " & CStr(Index))
                End If
                Dim i As Integer = CInt(Index)
                If i < 1 OrElse i > l.Count Then Throw New IndexOutOfRangeException("Sheet index " & i & " out of range")
                Return _book.Wrap(l(i - 1))
            End Get
        End Property

        ''' <summary>Adds Count sheets before Before, after After, or else before the active sheet; the last one added becomes active.</summary>
        Public Function Add(Optional ByVal Before As Object = Nothing, Optional ByVal After As Object = Nothing,
                            Optional ByVal Count As Object = Nothing, Optional ByVal Type As Object = Nothing) As Object
            ' Type is ignored, so every sheet added is a worksheet, whereas Excel can add a chart
            ' or another sheet type given there.
            Dim n As Integer = If(IsMissing(Count), 1, CInt(Count))
            Dim sheets As ExcelWorksheets = _book.Package.Workbook.Worksheets
            Dim added As Worksheet = Nothing
            For k As Integer = 1 To n
                Dim num As Integer = 1
                Do While sheets(NameAt(num)) IsNot Nothing
                    num += 1
                Loop
                Dim ws As ExcelWorksheet = sheets.Add(NameAt(num))
                If Not IsMissing(After) Then
                    sheets.MoveAfter(ws.Name, CType(After, Worksheet).Name)
                ElseIf Not IsMissing(Before) Then
                    sheets.MoveBefore(ws.Name, CType(Before, Worksheet).Name)
                ElseIf _book.ActiveSheet IsNot Nothing Then
                    sheets.MoveBefore(ws.Name, CType(_book.ActiveSheet, Worksheet).Name)
                End If
                added = _book.Wrap(ws)
            Next
            _book.Activate(added)
            Return added
        End Function

        Private Shared Function NameAt(ByVal num As Integer) As String
            Return "Sheet" & num
        End Function
    End Class

    Public Class Worksheet
        Friend Const MaxRows As Integer = 1048576
        Friend Const MaxCols As Integer = 16384
        Friend ReadOnly Book As Workbook
        Friend ReadOnly Ws As ExcelWorksheet

        Friend Sub New(ByVal book As Workbook, ByVal ws As ExcelWorksheet)
            Me.Book = book
            Me.Ws = ws
        End Sub

        Public Property Name As String
            Get
                Return Ws.Name
            End Get
            Set(ByVal value As String)
                Ws.Name = value
            End Set
        End Property

        Public Sub Activate()
            Book.Activate(Me)
        End Sub

        Public Sub [Select](Optional ByVal Replace As Object = Nothing)
            ' Replace is ignored, so the sheet becomes the only active one, whereas Excel with
            ' Replace False adds it to the current selection.
            Book.Activate(Me)
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols, RangeKind.Cells)
            End Get
        End Property

        Public ReadOnly Property Rows As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Columns As Range
            Get
                Return New Range(Me, 1, 1, MaxRows, MaxCols, RangeKind.Columns)
            End Get
        End Property

        ''' <summary>A range by address ("A1:D4"), or the block from Cell1 to Cell2.</summary>
        Public ReadOnly Property Range(ByVal Cell1 As Object, Optional ByVal Cell2 As Object = Nothing) As Microsoft.Office.Interop.Excel.Range
            Get
                Dim a As New ExcelAddress(CStr(Cell1))
                Dim r As New Microsoft.Office.Interop.Excel.Range(Me, a.Start.Row, a.Start.Column, a.End.Row, a.End.Column, RangeKind.Cells)
                If Not IsMissing(Cell2) Then
                    Dim b As New ExcelAddress(CStr(Cell2))
                    r = New Microsoft.Office.Interop.Excel.Range(Me, Math.Min(a.Start.Row, b.Start.Row), Math.Min(a.Start.Column, b.Start.Column),
                                                                Math.Max(a.End.Row, b.End.Row), Math.Max(a.End.Column, b.End.Column), RangeKind.Cells)
                End If
                Return r
            End Get
        End Property
    End Class

    Friend Enum RangeKind
        Cells
        Rows
        Columns
    End Enum

    Public Class Range
        Private ReadOnly _sheet As Worksheet
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer
        Private ReadOnly _kind As RangeKind

        Friend Sub New(ByVal sheet As Worksheet, ByVal r1 As Integer, ByVal c1 As Integer, ByVal r2 As Integer, ByVal c2 As Integer, ByVal kind As RangeKind)
            _sheet = sheet
            _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2
            _kind = kind
        End Sub

        Private ReadOnly Property Cells As ExcelRange
            Get
                Return _sheet.Ws.Cells(_r1, _c1, _r2, _c2)
            End Get
        End Property

        ''' <summary>Cells(r, c) / Rows(r) / Columns(c): the cell, row or column, counted from the range's corner.
        ''' Assigning to it sets that cell's value.</summary>
        Default Public Property Item(ByVal RowIndex As Object, Optional ByVal ColumnIndex As Object = Nothing) As Object
            Get
                Return Part(RowIndex, ColumnIndex)
            End Get
            Set(ByVal value As Object)
                Part(RowIndex, ColumnIndex).Value = value
            End Set
        End Property

        Private Function Part(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Select Case _kind
                Case RangeKind.Rows
                    Dim r As Integer = _r1 + CInt(RowIndex) - 1
                    Return New Range(_sheet, r, _c1, r, _c2, RangeKind.Rows)
                Case RangeKind.Columns
                    Dim c As Integer = _c1 + CInt(RowIndex) - 1
                    Return New Range(_sheet, _r1, c, _r2, c, RangeKind.Columns)
                Case Else
                    Dim r, c As Integer
                    If IsMissing(ColumnIndex) Then
                        Dim n As Integer = CInt(RowIndex) - 1
                        Dim width As Integer = _c2 - _c1 + 1
                        r = _r1 + n \ width
                        c = _c1 + n Mod width
                    Else
                        r = _r1 + CInt(RowIndex) - 1
                        c = _c1 + CInt(ColumnIndex) - 1
                    End If
                    Return New Range(_sheet, r, c, r, c, RangeKind.Cells)
            End Select
        End Function

        Public ReadOnly Property EntireRow As Range
            Get
                Return New Range(_sheet, _r1, 1, _r2, Worksheet.MaxCols, RangeKind.Rows)
            End Get
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(Me)
            End Get
        End Property

        Friend Sub SetBold(ByVal bold As Boolean)
            If _c1 = 1 AndAlso _c2 = Worksheet.MaxCols Then
                For r As Integer = _r1 To _r2
                    _sheet.Ws.Row(r).Style.Font.Bold = bold
                Next
            Else
                Cells.Style.Font.Bold = bold
            End If
        End Sub

        Friend Function GetBold() As Boolean
            ' Only the corner cell is read. For a range with mixed boldness, Excel returns Null
            ' instead of either value.
            Return _sheet.Ws.Cells(_r1, _c1).Style.Font.Bold
        End Function

        ''' <summary>A cell's value, or a 1-based 2-D array for a block. Setting a 2-D array fills the block from
        ''' its corner; setting one value fills every cell. A text starting with an apostrophe is kept as
        ''' text without it, as Excel does.</summary>
        Public Property Value As Object
            Get
                If _r1 = _r2 AndAlso _c1 = _c2 Then Return _sheet.Ws.Cells(_r1, _c1).Value
                Dim a(,) As Object = CType(Array.CreateInstance(GetType(Object), New Integer() {_r2 - _r1 + 1, _c2 - _c1 + 1}, New Integer() {1, 1}), Object(,))
                For r As Integer = _r1 To _r2
                    For c As Integer = _c1 To _c2
                        a(r - _r1 + 1, c - _c1 + 1) = _sheet.Ws.Cells(r, c).Value
                    Next
                Next
                Return a
            End Get
            Set(ByVal value As Object)
                Dim arr As Array = TryCast(value, Array)
                If arr IsNot Nothing AndAlso arr.Rank = 2 Then
                    Dim lr As Integer = arr.GetLowerBound(0), lc As Integer = arr.GetLowerBound(1)
                    ' Cells beyond the array's size keep their old values here, whereas Excel
                    ' fills them with #N/A.
                    Dim rows As Integer = Math.Min(arr.GetLength(0), _r2 - _r1 + 1)
                    Dim cols As Integer = Math.Min(arr.GetLength(1), _c2 - _c1 + 1)
                    For i As Integer = 0 To rows - 1
                        For j As Integer = 0 To cols - 1
                            Put(_r1 + i, _c1 + j, arr.GetValue(lr + i, lc + j))
                        Next
                    Next
                Else
                    For r As Integer = _r1 To _r2
                        For c As Integer = _c1 To _c2
                            Put(r, c, value)
                        Next
                    Next
                End If
            End Set
        End Property

        Public Property Value2 As Object
            Get
                Return Value
            End Get
            Set(ByVal v As Object)
                Value = v
            End Set
        End Property

        ''' <summary>
        ''' When a DateTime is written, the number format set is always dd-mm-yyyy, whereas Excel
        ''' uses the system's short date format.
        ''' </summary>
        Private Sub Put(ByVal r As Integer, ByVal c As Integer, ByVal v As Object)
            If TypeOf v Is DBNull Then v = Nothing
            Dim s As String = TryCast(v, String)
            If s IsNot Nothing AndAlso s.StartsWith("'") Then v = s.Substring(1)
            _sheet.Ws.Cells(r, c).Value = v
            ' Excel gives a date it is handed a date format.
            If TypeOf v Is DateTime Then _sheet.Ws.Cells(r, c).Style.Numberformat.Format = "dd-mm-yyyy"
        End Sub

        ''' <summary>Columns.AutoFit: widths fitted to the cells written so far.</summary>
        Public Function AutoFit() As Object
            ' Widths are fitted for every column of the sheet's used area, not only the range's
            ' own columns as in Excel.
            Dim d As ExcelAddressBase = _sheet.Ws.Dimension
            If d IsNot Nothing Then _sheet.Ws.Cells(d.Address).AutoFitColumns()
            Return True
        End Function
    End Class

    Public Class Font
        Private ReadOnly _range As Range

        Friend Sub New(ByVal range As Range)
            _range = range
        End Sub

        Public Property Bold As Object
            Get
                Return _range.GetBold()
            End Get
            Set(ByVal value As Object)
                _range.SetBold(CBool(value))
            End Set
        End Property
    End Class

End Namespace

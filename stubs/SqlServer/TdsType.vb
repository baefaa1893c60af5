' SQL Server stand-in (part of stubs/SqlServer): TDS data types. Reads the TYPE_INFO and values the client sends
' (RPC parameters, bulk-load rows) and writes result columns in the TDS type that fits each MariaDB column.
Imports System.Data.Common
Imports System.Numerics
Imports System.Text

Public Class TdsType
    Public Const INT1 As Byte = &H30, BIT As Byte = &H32, INT2 As Byte = &H34, INT4 As Byte = &H38, INT8 As Byte = &H7F
    Public Const FLT4 As Byte = &H3B, FLT8 As Byte = &H3E, DATETIME As Byte = &H3D, DATETIM4 As Byte = &H3A
    Public Const MONEY As Byte = &H3C, MONEY4 As Byte = &H7A, NULLTYPE As Byte = &H1F
    Public Const GUID As Byte = &H24, INTN As Byte = &H26, BITN As Byte = &H68, DECIMALN As Byte = &H6A, NUMERICN As Byte = &H6C
    Public Const FLTN As Byte = &H6D, MONEYN As Byte = &H6E, DATETIMN As Byte = &H6F
    Public Const DATEN As Byte = &H28, TIMEN As Byte = &H29, DATETIME2N As Byte = &H2A, DATETIMEOFFSETN As Byte = &H2B
    Public Const BIGVARBIN As Byte = &HA5, BIGVARCHR As Byte = &HA7, BIGBINARY As Byte = &HAD, BIGCHAR As Byte = &HAF
    Public Const NVARCHAR As Byte = &HE7, NCHAR As Byte = &HEF, TEXT As Byte = &H23, NTEXT As Byte = &H63, IMAGE As Byte = &H22

    Public Code As Byte
    ''' <summary>Byte length from TYPE_INFO (&amp;HFFFF: a MAX type sent in PLP chunks).</summary>
    Public Len As Integer
    Public Prec As Integer
    Public Scale As Integer
    ''' <summary>COLMETADATA flags: nullable, updatable unknown, identity.</summary>
    Public Flags As Integer = &H9

    Private Shared ReadOnly Day1900 As New Date(1900, 1, 1)

    Public Sub New(code As Byte, Optional len As Integer = 0, Optional prec As Integer = 0, Optional scale As Integer = 0)
        Me.Code = code
        Me.Len = len
        Me.Prec = prec
        Me.Scale = scale
    End Sub

    Private ReadOnly Property IsPlp As Boolean
        Get
            Return Len = &HFFFF AndAlso (Code = NVARCHAR OrElse Code = BIGVARCHR OrElse Code = BIGVARBIN)
        End Get
    End Property

    Private Shared Function FixedLength(code As Byte) As Integer
        Select Case code
            Case INT1, BIT : Return 1
            Case INT2 : Return 2
            Case INT4, FLT4, DATETIM4, MONEY4 : Return 4
            Case INT8, FLT8, DATETIME, MONEY : Return 8
            Case NULLTYPE : Return 0
        End Select
        Return -1
    End Function

    ''' <summary>Reads a TYPE_INFO (RPC parameter or bulk-load column).</summary>
    Public Shared Function Read(r As TdsIn) As TdsType
        Dim t As New TdsType(r.U8())
        Select Case t.Code
            Case GUID, INTN, BITN, FLTN, MONEYN, DATETIMN
                t.Len = r.U8()
            Case DECIMALN, NUMERICN
                t.Len = r.U8()
                t.Prec = r.U8()
                t.Scale = r.U8()
            Case TIMEN, DATETIME2N, DATETIMEOFFSETN
                t.Scale = r.U8()
            Case BIGVARBIN, BIGBINARY
                t.Len = r.U16()
            Case BIGVARCHR, BIGCHAR, NVARCHAR, NCHAR
                t.Len = r.U16()
                ' The collation bytes are skipped, and BIGVARCHR, BIGCHAR and TEXT values are
                ' later decoded as Latin-1 whatever collation they carry; SQL Server converts such
                ' data by the code page of its collation.
                r.Pos += 5 ' collation
            Case TEXT, NTEXT, IMAGE
                t.Len = r.I32()
                If t.Code <> IMAGE Then r.Pos += 5
            Case DATEN
            Case Else
                ' Any code not listed, for example XML, a UDT or sql_variant, throws
                ' NotSupportedException here, whereas SQL Server accepts parameters of those
                ' types.
                If FixedLength(t.Code) < 0 Then Throw New NotSupportedException("TDS type 0x" & Hex(t.Code) & " is not served by the stand-in")
                t.Len = FixedLength(t.Code)
        End Select
        Return t
    End Function

    ''' <summary>Reads one value of this type; NULL is DBNull.</summary>
    Public Function ReadValue(r As TdsIn) As Object
        Dim n As Integer
        Select Case Code
            Case BIGVARBIN, BIGBINARY, BIGVARCHR, BIGCHAR, NVARCHAR, NCHAR, TEXT, NTEXT, IMAGE
                Dim data As Byte()
                If IsPlp Then
                    data = ReadPlp(r)
                ElseIf Code = TEXT OrElse Code = NTEXT OrElse Code = IMAGE Then
                    n = r.I32()
                    data = If(n = -1, Nothing, r.Bytes(n))
                Else
                    n = r.U16()
                    data = If(n = &HFFFF, Nothing, r.Bytes(n))
                End If
                If data Is Nothing Then Return DBNull.Value
                Select Case Code
                    Case NVARCHAR, NCHAR, NTEXT : Return Encoding.Unicode.GetString(data)
                    Case BIGVARCHR, BIGCHAR, TEXT : Return Encoding.Latin1.GetString(data)
                End Select
                Return data
        End Select
        n = FixedLength(Code)
        If n < 0 Then n = r.U8()
        If n = 0 Then Return DBNull.Value
        Select Case Code
            Case INT1, INT2, INT4, INT8, INTN
                Select Case n
                    Case 1 : Return r.U8()
                    Case 2 : Return CShort(r.U16() - If(r.B(r.Pos - 1) >= 128, 65536, 0))
                    Case 4 : Return r.I32()
                End Select
                Return r.I64()
            Case BIT, BITN
                Return r.U8() <> 0
            Case FLT4, FLT8, FLTN
                Return If(n = 4, CDbl(BitConverter.ToSingle(r.Bytes(4), 0)), BitConverter.ToDouble(r.Bytes(8), 0))
            Case MONEY, MONEY4, MONEYN
                If n = 4 Then Return r.I32() / 10000D
                Dim hi As Long = r.I32()
                Return ((hi << 32) Or CLng(r.UInt(4))) / 10000D
            Case DATETIME, DATETIM4, DATETIMN
                If n = 4 Then Return Day1900.AddDays(r.U16()).AddMinutes(r.U16())
                Dim days = r.I32()
                Return Day1900.AddDays(days).AddMilliseconds(Math.Round(r.UInt(4) * 10 / 3.0))
            Case DECIMALN, NUMERICN
                Dim positive = r.U8() = 1
                Dim mag(15) As Byte
                Array.Copy(r.Bytes(n - 1), mag, n - 1)
                Return New Decimal(BitConverter.ToInt32(mag, 0), BitConverter.ToInt32(mag, 4), BitConverter.ToInt32(mag, 8), Not positive, CByte(Scale))
            Case GUID
                Return New Guid(r.Bytes(16)).ToString()
            Case DATEN
                Return Date.MinValue.AddDays(r.UInt(3))
            Case TIMEN
                Return New TimeSpan(CLng(r.UInt(n)) * CLng(10 ^ (7 - Scale)))
            Case DATETIME2N
                Dim t = CLng(r.UInt(n - 3)) * CLng(10 ^ (7 - Scale))
                Return Date.MinValue.AddDays(r.UInt(3)).AddTicks(t)
            ' The offset is added to the UTC time and then dropped, so a plain Date in the
            ' sender's local wall-clock time comes back; SQL Server keeps the offset as part of a
            ' datetimeoffset value.
            Case DATETIMEOFFSETN
                Dim t = CLng(r.UInt(n - 5)) * CLng(10 ^ (7 - Scale))
                Dim utc = Date.MinValue.AddDays(r.UInt(3)).AddTicks(t)
                Return utc.AddMinutes(CShort(r.U16() - If(r.B(r.Pos - 1) >= 128, 65536, 0)))
        End Select
        Throw New NotSupportedException("TDS type 0x" & Hex(Code))
    End Function

    Private Shared Function ReadPlp(r As TdsIn) As Byte()
        Dim total = r.I64()
        If total = -1 Then Return Nothing
        Dim ms As New IO.MemoryStream()
        Do
            Dim chunk = r.I32()
            If chunk = 0 Then Exit Do
            ms.Write(r.Bytes(chunk), 0, chunk)
        Loop
        Return ms.ToArray()
    End Function

    ''' <summary>The TDS type for a MariaDB result column (as MySqlConnector describes it).</summary>
    Public Shared Function ForColumn(c As DbColumn, t As Type) As TdsType
        Dim name = If(c.DataTypeName, "").ToUpperInvariant()
        Dim size = If(c.ColumnSize, 0)
        Dim r As TdsType
        If t Is GetType(Boolean) OrElse (name = "BIT" AndAlso size = 1) Then
            r = New TdsType(BITN, 1)
        ElseIf t Is GetType(Byte) Then
            r = New TdsType(INTN, 1)
        ElseIf t Is GetType(SByte) OrElse t Is GetType(Short) Then
            r = New TdsType(INTN, 2)
        ElseIf t Is GetType(UShort) OrElse t Is GetType(Integer) Then
            r = New TdsType(INTN, 4)
        ElseIf t Is GetType(UInteger) OrElse t Is GetType(Long) OrElse name = "BIT" Then
            r = New TdsType(INTN, 8)
        ElseIf t Is GetType(ULong) Then
            r = Dec(20, 0)
        ElseIf t Is GetType(Decimal) Then
            Dim p = Math.Min(38, Math.Max(1, If(c.NumericPrecision, 18)))
            r = Dec(p, Math.Min(p, If(c.NumericScale, 0)))
        ElseIf t Is GetType(Single) Then
            r = New TdsType(FLTN, 4)
        ElseIf t Is GetType(Double) Then
            r = New TdsType(FLTN, 8)
        ElseIf t Is GetType(Date) Then
            r = If(name = "DATE", New TdsType(DATEN), New TdsType(DATETIMN, 8))
        ElseIf t Is GetType(TimeSpan) Then
            r = New TdsType(TIMEN, 0, 0, 7)
        ElseIf t Is GetType(Byte()) Then
            r = New TdsType(BIGVARBIN, If(size > 0 AndAlso size <= 8000 AndAlso Not name.Contains("BLOB"), size, &HFFFF))
        Else
            r = New TdsType(NVARCHAR, If(size > 0 AndAlso size <= 4000 AndAlso Not name.Contains("TEXT"), size * 2, &HFFFF))
        End If
        If c.AllowDBNull = False Then ' as SQL Server does (and SqlClient expects): NOT NULL numbers in their fixed types
            r.Flags = r.Flags And Not 1
            Select Case r.Code
                Case INTN : r.Code = If(r.Len = 1, INT1, If(r.Len = 2, INT2, If(r.Len = 4, INT4, INT8)))
                Case BITN : r.Code = BIT
                Case FLTN : r.Code = If(r.Len = 4, FLT4, FLT8)
                Case DATETIMN : r.Code = DATETIME
            End Select
        End If
        If c.IsAutoIncrement = True Then r.Flags = r.Flags Or &H10
        Return r
    End Function

    Private Shared Function Dec(p As Integer, s As Integer) As TdsType
        Return New TdsType(DECIMALN, 17, p, s) ' 17 bytes like SQL Server: SqlBulkCopy writes all 17 whatever the precision
    End Function

    ''' <summary>Writes the TYPE_INFO of a result column (the types ForColumn gives).</summary>
    Public Sub WriteInfo(w As TdsOut)
        w.U8(Code)
        Select Case Code
            Case INTN, BITN, FLTN, DATETIMN
                w.U8(Len)
            Case DECIMALN
                w.U8(Len)
                w.U8(Prec)
                w.U8(Scale)
            Case TIMEN
                w.U8(Scale)
            Case NVARCHAR
                w.U16(Len)
                ' Every NVARCHAR column is described with this one fixed collation, whatever the
                ' source column's collation; SQL Server sends each column's own collation.
                w.Bytes(TdsOut.Collation)
            Case BIGVARBIN
                w.U16(Len)
        End Select
    End Sub

    ''' <summary>Writes one value of a result column.</summary>
    Public Sub WriteValue(w As TdsOut, v As Object)
        ' A date before 1753, which SQL Server's datetime cannot hold, goes out as NULL in a
        ' nullable column and as 1900-01-01 in a NOT NULL one; SQL Server never stores such a date
        ' in datetime.
        If TypeOf v Is Date AndAlso (Code = DATETIMN OrElse Code = DATETIME) AndAlso CDate(v).Year < 1753 Then ' zero dates
            v = If(Code = DATETIME, CObj(Day1900), Nothing)
        End If
        If v Is Nothing OrElse TypeOf v Is DBNull Then
            If IsPlp Then
                w.I64(-1)
            ElseIf Code = NVARCHAR OrElse Code = BIGVARBIN Then
                w.U16(&HFFFF)
            Else
                w.U8(0)
            End If
            Return
        End If
        If FixedLength(Code) < 0 AndAlso Code <> NVARCHAR AndAlso Code <> BIGVARBIN Then w.U8(If(Code = DATEN, 3, If(Code = TIMEN, 5, Len)))
        Select Case Code
            Case INTN, INT1, INT2, INT4, INT8
                w.Bytes(BitConverter.GetBytes(Convert.ToInt64(v)).Take(Len).ToArray())
            Case BITN, BIT
                w.U8(If(Convert.ToBoolean(v), 1, 0))
            Case FLTN, FLT4, FLT8
                w.Bytes(If(Len = 4, BitConverter.GetBytes(Convert.ToSingle(v)), BitConverter.GetBytes(Convert.ToDouble(v))))
            Case DECIMALN
                Dim d = Decimal.Round(Convert.ToDecimal(v), Math.Min(Scale, 28))
                Dim bits = Decimal.GetBits(d)
                Dim m = New BigInteger(Math.Abs(New Decimal(bits(0), bits(1), bits(2), False, 0)))
                Dim have = (bits(3) >> 16) And &HFF
                m = If(Scale >= have, m * BigInteger.Pow(10, Scale - have), m / BigInteger.Pow(10, have - Scale))
                w.U8(If(d < 0, 0, 1))
                Dim mag(Len - 2) As Byte
                Dim b = m.ToByteArray()
                Array.Copy(b, mag, Math.Min(b.Length, mag.Length))
                w.Bytes(mag)
            Case DATETIMN, DATETIME
                Dim d = CDate(v)
                Dim ticks = CLng(Math.Round(d.TimeOfDay.TotalMilliseconds * 0.3))
                Dim days = (d.Date - Day1900).Days
                If ticks >= 25920000 Then days += 1 : ticks = 0
                w.I32(days)
                w.UInt(CULng(ticks), 4)
            Case DATEN
                w.UInt(CULng((CDate(v).Date - Date.MinValue).Days), 3)
            Case TIMEN
                Dim ts = CType(v, TimeSpan)
                w.UInt(CULng(((ts.Ticks Mod TimeSpan.TicksPerDay) + TimeSpan.TicksPerDay) Mod TimeSpan.TicksPerDay), 5)
            Case NVARCHAR, BIGVARBIN
                Dim data = If(Code = BIGVARBIN, CType(v, Byte()), Encoding.Unicode.GetBytes(If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss"), v.ToString())))
                If IsPlp Then
                    w.I64(data.Length)
                    If data.Length > 0 Then
                        w.I32(data.Length)
                        w.Bytes(data)
                    End If
                    w.I32(0)
                Else
                    w.U16(data.Length)
                    w.Bytes(data)
                End If
        End Select
    End Sub
End Class

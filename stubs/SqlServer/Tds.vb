' SQL Server stand-in (part of stubs/SqlServer): reading and writing TDS 7.4 messages, tokens and typed values.
Imports System.IO
Imports System.Text

''' <summary>Reads little-endian values from a TDS message body.</summary>
Public Class TdsIn
    Public ReadOnly B As Byte()
    Public Pos As Integer

    Public Sub New(body As Byte(), Optional start As Integer = 0)
        B = body
        Pos = start
    End Sub

    Public ReadOnly Property AtEnd As Boolean
        Get
            Return Pos >= B.Length
        End Get
    End Property

    Public Function Bytes(n As Integer) As Byte()
        Dim r(n - 1) As Byte
        Array.Copy(B, Pos, r, 0, n)
        Pos += n
        Return r
    End Function

    Public Function U8() As Byte
        Pos += 1
        Return B(Pos - 1)
    End Function

    Public Function U16() As Integer
        Pos += 2
        Return BitConverter.ToUInt16(B, Pos - 2)
    End Function

    Public Function I32() As Integer
        Pos += 4
        Return BitConverter.ToInt32(B, Pos - 4)
    End Function

    Public Function I64() As Long
        Pos += 8
        Return BitConverter.ToInt64(B, Pos - 8)
    End Function

    ''' <summary>An unsigned little-endian integer of n bytes (n up to 8).</summary>
    Public Function UInt(n As Integer) As ULong
        Dim v As ULong = 0
        For i = n - 1 To 0 Step -1
            v = (v << 8) Or B(Pos + i)
        Next
        Pos += n
        Return v
    End Function

    Public Function Ucs2(chars As Integer) As String
        Return Encoding.Unicode.GetString(Bytes(chars * 2))
    End Function

    Public Function BVarchar() As String
        Return Ucs2(U8())
    End Function
End Class

''' <summary>Builds a TDS response: tokens and values, little-endian.</summary>
Public Class TdsOut
    Private ReadOnly m As New MemoryStream()
    ' SQL_Latin1_General_CP1_CI_AS
    Public Shared ReadOnly Collation As Byte() = {&H9, &H4, &HD0, &H0, &H34}

    Public Const DONE As Byte = &HFD, DONEPROC As Byte = &HFE, DONEINPROC As Byte = &HFF
    Public Const MORE As Integer = &H1, ERR As Integer = &H2, COUNT As Integer = &H10, ATTN As Integer = &H20

    Public Function ToArray() As Byte()
        Return m.ToArray()
    End Function

    Public Sub U8(v As Integer)
        m.WriteByte(CByte(v And &HFF))
    End Sub

    Public Sub Bytes(b As Byte())
        m.Write(b, 0, b.Length)
    End Sub

    Public Sub U16(v As Integer)
        Bytes(BitConverter.GetBytes(CUShort(v And &HFFFF)))
    End Sub

    Public Sub I32(v As Integer)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    Public Sub I64(v As Long)
        Bytes(BitConverter.GetBytes(v))
    End Sub

    ''' <summary>The low n bytes of v, little-endian.</summary>
    Public Sub UInt(v As ULong, n As Integer)
        For i = 1 To n
            U8(CInt(v And &HFFUL))
            v >>= 8
        Next
    End Sub

    Public Sub BVarchar(s As String)
        U8(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    Public Sub UsVarchar(s As String)
        U16(s.Length)
        Bytes(Encoding.Unicode.GetBytes(s))
    End Sub

    ''' <summary>A token with a USHORT length: the body is written by fill into a scratch writer first.</summary>
    Private Sub Sized(token As Byte, fill As Action(Of TdsOut))
        Dim body As New TdsOut()
        fill(body)
        Dim b = body.ToArray()
        U8(token)
        U16(b.Length)
        Bytes(b)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As String, oldValue As String)
        Sized(&HE3, Sub(w)
                        w.U8(type)
                        w.BVarchar(newValue)
                        w.BVarchar(oldValue)
                    End Sub)
    End Sub

    Public Sub EnvChange(type As Integer, newValue As Byte(), oldValue As Byte())
        Sized(&HE3, Sub(w)
                        w.U8(type)
                        w.U8(newValue.Length)
                        w.Bytes(newValue)
                        w.U8(oldValue.Length)
                        w.Bytes(oldValue)
                    End Sub)
    End Sub

    ''' <summary>
    ''' The acknowledgement always carries the same interface byte, TDS version, program name and
    ''' version bytes, whatever TDS version the login asked for; SQL Server answers with its own
    ''' version and the TDS version it agrees to.
    ''' </summary>
    Public Sub LoginAck()
        Sized(&HAD, Sub(w)
                        w.U8(1)
                        w.Bytes({&H74, 0, 0, 4})
                        w.BVarchar("Microsoft SQL Server")
                        w.Bytes({12, 0, 7, &HD0})
                    End Sub)
    End Sub

    ''' <summary>
    ''' The server name is always MIVEZA and the state and line number always 1, whereas SQL Server
    ''' sends its own server name and the error's actual state and line.
    ''' </summary>
    Public Sub ErrorToken(number As Integer, message As String, Optional severity As Integer = 16, Optional proc As String = "")
        Sized(&HAA, Sub(w)
                        w.I32(number)
                        w.U8(1)
                        w.U8(severity)
                        w.UsVarchar(If(message.Length > 4000, message.Substring(0, 4000), message))
                        w.BVarchar("MIVEZA")
                        w.BVarchar(If(proc.Length > 128, proc.Substring(0, 128), proc))
                        w.I32(1)
                    End Sub)
    End Sub

    Public Sub DoneToken(token As Byte, status As Integer, curCmd As Integer, rows As Long)
        U8(token)
        U16(status)
        U16(curCmd)
        I64(rows)
    End Sub

    Public Sub ReturnStatus(v As Integer)
        U8(&H79)
        I32(v)
    End Sub

    Public Sub ColMetadata(names As IList(Of String), types As IList(Of TdsType))
        U8(&H81)
        U16(names.Count)
        For i = 0 To names.Count - 1
            I32(0)
            U16(types(i).Flags)
            types(i).WriteInfo(Me)
            BVarchar(names(i))
        Next
    End Sub

    Public Sub Row(types As IList(Of TdsType), values As IList(Of Object))
        U8(&HD1)
        For i = 0 To types.Count - 1
            types(i).WriteValue(Me, values(i))
        Next
    End Sub
End Class

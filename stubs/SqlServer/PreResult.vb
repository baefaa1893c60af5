' SQL Server stand-in (part of stubs/SqlServer): the database server's own job behind Admissions > Regn. Analysis.
' When sp_fillpreresult3 has run, the rows it returned become SovereignFTP\preresult.xls (tab-separated text under a
' line of column names, as a bcp export writes it) in preresult.rar (RAR 4, stored), put in the FTP stand-in's folder
' (OUTSIDE_DIR/ftp, default /tmp/outside/ftp; scripts/outside.sh), where global1.Download fetches it.
Imports System.Data
Imports System.Globalization
Imports System.IO
Imports System.Text

Public Module PreResult
    Public Const Procedure As String = "sp_fillpreresult3"

    Public Sub Put(rows As DataTable)
        Dim text As New StringBuilder()
        text.Append(String.Join(vbTab, rows.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName))).Append(vbCrLf)
        For Each r As DataRow In rows.Rows
            text.Append(String.Join(vbTab, r.ItemArray.Select(AddressOf Cell))).Append(vbCrLf)
        Next
        Dim dir = Path.Combine(If(Environment.GetEnvironmentVariable("OUTSIDE_DIR"), "/tmp/outside"), "ftp")
        Directory.CreateDirectory(dir)
        Dim part = Path.Combine(dir, ".preresult.rar")
        File.WriteAllBytes(part, Rar("SovereignFTP\preresult.xls", Encoding.UTF8.GetBytes(text.ToString())))
        File.Move(part, Path.Combine(dir, "preresult.rar"), True)
    End Sub

    Private Function Cell(v As Object) As String
        Dim s = If(TypeOf v Is Date, CDate(v).ToString("yyyy-MM-dd HH:mm:ss").Replace(" 00:00:00", ""), Convert.ToString(v, CultureInfo.InvariantCulture))
        Return s.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
    End Function

    ''' <summary>A RAR 4 archive of one stored file: marker, archive header, file header and data, end of archive.</summary>
    Private Function Rar(name As String, data As Byte()) As Byte()
        Dim n = Encoding.ASCII.GetBytes(name)
        Dim t = Now
        Dim file As New MemoryStream()
        Using w As New BinaryWriter(file)
            w.Write(data.Length) ' packed size
            w.Write(data.Length) ' unpacked size
            w.Write(CByte(2)) ' host: Windows
            w.Write(Hashing.Crc32.HashToUInt32(data))
            w.Write((t.Year - 1980) << 25 Or t.Month << 21 Or t.Day << 16 Or t.Hour << 11 Or t.Minute << 5 Or t.Second \ 2)
            w.Write(CByte(20)) ' version to extract: 2.0
            w.Write(CByte(&H30)) ' method: store
            w.Write(CUShort(n.Length))
            w.Write(&H20) ' attributes: archive
            w.Write(n)
        End Using
        Dim out As New MemoryStream()
        out.Write({&H52, &H61, &H72, &H21, &H1A, &H7, 0})
        Block(out, &H73, 0, New Byte(5) {})
        Block(out, &H74, &H8000, file.ToArray())
        out.Write(data)
        Block(out, &H7B, &H4000, {})
        Return out.ToArray()
    End Function

    ''' <summary>A block: CRC (low 16 bits of the CRC-32 of the rest of the header), type, flags, size, fields.</summary>
    Private Sub Block(out As Stream, type As Byte, flags As Integer, fields As Byte())
        Dim head As New List(Of Byte) From {type, CByte(flags And &HFF), CByte(flags >> 8), CByte((fields.Length + 7) And &HFF), CByte((fields.Length + 7) >> 8)}
        head.AddRange(fields)
        Dim crc = Hashing.Crc32.HashToUInt32(head.ToArray())
        out.Write({CByte(crc And &HFF), CByte((crc >> 8) And &HFF)})
        out.Write(head.ToArray())
    End Sub
End Module

' Holds shared helpers for a larger module: drawing a small ruled footer onto a PDF page, storing
' an image file's bytes in SQL Server through a stored procedure, spelling a whole number out in
' English words, echoing an XML feed to the console, and keeping FTP connection values in shared
' properties. The number speller splits its input into groups of three digits and passes each
' group to a second routine that spells it out.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports iTextSharp.text.pdf
Imports iTextSharp.text
Imports System.Xml
Partial Module global1

	''' <summary>
	''' Builds a two-column table, 500 and 40 points wide, with a thin top rule, and draws it at x
	''' 20, y 20 on the writer's direct content. Any error raised while drawing is caught and
	''' ignored.
	''' </summary>
	Private Sub addfooter(ByRef writer As Object, ByVal ca As Object, ByVal CN As Object)
		Dim table As New PdfPTable(2)
		table.SetTotalWidth(New Single() {500, 40})
		table.LockedWidth = True
		table.DefaultCell.Border = iTextSharp.text.Rectangle.NO_BORDER
		table.DefaultCell.BorderWidth = 0
		Dim cell As PdfPCell
		cell = New PdfPCell(New Phrase(ca, FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)))
		cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
		cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
		cell.BorderWidthTop = 0.05
		cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_MIDDLE
		table.AddCell(cell)
		cell = New PdfPCell(New Phrase(" ", FontFactory.GetFont("calibri", 5, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK)))
		cell.HorizontalAlignment = iTextSharp.text.Element.ALIGN_CENTER
		cell.Border = iTextSharp.text.Rectangle.TOP_BORDER
		cell.BorderWidthTop = 0.05
		cell.VerticalAlignment = iTextSharp.text.Element.ALIGN_MIDDLE
		table.AddCell(cell)
		Try
			table.WriteSelectedRows(0, -1, 20, 20, writer.DirectContent)
		Catch de As Exception
		End Try

	End Sub


	Function InsertImage(ByRef imgName As String, ByRef storedProc As String) As Boolean
		Try
			Dim img As New IO.FileInfo(imgName)
			Dim imgLength As Long
			Dim img_data() As Byte
			imgLength = img.Length
			Dim connString As String = CN1

			Using fstream As New FileStream(imgName.Trim, FileMode.Open)
				ReDim img_data(Convert.ToInt32(imgLength - 1))
				fstream.Read(img_data, 0, imgLength) 'Read and store image to byte array.
				Using conn As New SqlConnection(connString)
					Using cmd As New SqlCommand
						conn.Open()
						With cmd
							.Connection = conn
							.CommandType = CommandType.StoredProcedure
							.CommandText = storedProc
							.Parameters.AddWithValue("@image_data", img_data)
							Dim EnrollmentNo As String = IO.Path.GetFileName(imgName)
							' Each pass removes the text up to and including the first backslash,
							' so only the part after the last one is kept.
							While InStr(EnrollmentNo, "\") > 0
								EnrollmentNo = Replace(EnrollmentNo, EnrollmentNo.Substring(0, InStr(EnrollmentNo, "\")), "", 1, 1)
							End While
							' Drops the extension, whatever its length: "12345.jpg" becomes "12345".
							EnrollmentNo = Path.GetFileNameWithoutExtension(EnrollmentNo)

							.Parameters.AddWithValue("@enrollmentno", EnrollmentNo)
							.ExecuteNonQuery()
							Return True
						End With
					End Using
				End Using
			End Using
		Catch ex As SqlException
			If ex.ToString.Length > 120 Then
				MessageBox.Show(ex.ToString.Substring(0, 120))
			Else
				MessageBox.Show(ex.ToString)
			End If
			Return False
		Catch ex As Exception
			If ex.ToString.Length > 120 Then
				MessageBox.Show(ex.ToString.Substring(0, 120))
			Else
				MessageBox.Show(ex.ToString)
			End If
			Return False
		End Try
	End Function

	''' <summary>
	''' Drops the fraction, then takes three digits at a time from the low end. For 1234567 the
	''' groups are 567, 234 and 1, giving "One Million, Two Hundred Thirty Four Thousand, Five
	''' Hundred Sixty Seven". Negative input skips the loop and returns an empty string.
	''' </summary>
	Private Function numtochar(ByVal num As Double) As String
		num = Int(num)
		If num = 0 Then
			Return ("Zero")
		End If

		Static scale() As String = {"", "Thousand", "Million", "Billion", "Trillion", "Quadrillion", "?", "??", "???", "????"}
		Dim res As String = ""
		Dim place As Integer = 0

		Do While num > 0
			Dim triplet As Double = Int(num / 1000)
			' The part is always 0 to 999, which is the range GroupToWords expects.
			Dim part As Integer = num - triplet * 1000
			num = triplet
			' Zero groups are skipped, so 1000 becomes "One Thousand" and not "One Thousand,
			' Zero".
			If part > 0 Then
				res = GroupToWords(part) + " " + scale(place) + ", " + res
			End If
			place += 1
		Loop

		' The lowest group has an empty scale word and ends in " , ". This strips the comma, and
		' Trim removes the leftover space.
		If res.EndsWith(", ") Then res = res.Substring(0, res.Length - 2)

		Return (res.Trim())
	End Function

	''' <summary>
	''' Spells out 1 to 999; 0 gives an empty string. For 342 the hundreds digit 3 gives "Three
	''' Hundred", and 42 gives tens(4 - 2) = "Forty" plus ones(2), so the result is "Three Hundred
	''' Forty Two".
	''' </summary>
	Private Function GroupToWords(ByVal num As Integer) As String
		Static ones() As String = {"Zero", "One", "Two", "Three", "Four", _
		 "Five", "Six", "Seven", "Eight", "Nine", _
		 "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", _
		 "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
		Static tens() As String = {"Twenty", "Thirty", "Forty", "Fifty", "Sixty", _
		 "Seventy", "Eighty", "Ninety"}

		If num = 0 Then Return ("")

		Dim res As String = ""

		If num > 99 Then
			Dim hundreds As Integer = num \ 100
			num = num Mod 100
			res = ones(hundreds) + " Hundred"
		End If

		If num = 0 Then Return (res.Trim())

		If num < 20 Then
			res += " " + ones(num)

		Else
			Dim tensv As Integer = num \ 10
			num = num Mod 10
			' The tens array starts at Twenty, so the tens digit is offset by 2.
			res += " " + tens(tensv - 2)

			If num > 0 Then
				res += " " + ones(num)
			End If
		End If

		Return (res.Trim())

	End Function
	''' <summary>
	''' Writes each element with its attributes, each text node and each end tag to the console, one
	''' per line.
	''' </summary>
	Sub readfromurl()

		Using reader As New XmlTextReader("http://localhost/api.xml")
			' With no resolver, external resources such as DTDs referenced by the document are not
			' fetched.
			reader.XmlResolver = Nothing
			While reader.Read()
				Select Case reader.NodeType
					Case XmlNodeType.Element
						Console.Write("<" + reader.Name)
						While reader.MoveToNextAttribute()
							Console.Write(" " & reader.Name & "='" & reader.Value & "'")
						End While
						Console.Write(">")
						Console.WriteLine()
						Exit Select
					Case XmlNodeType.Text
						Console.WriteLine(reader.Value)
						Exit Select
					Case XmlNodeType.EndElement
						Console.Write("</" + reader.Name)
						Console.WriteLine(">")
						Exit Select
				End Select
			End While
		End Using
	End Sub
	''' <summary>
	''' The private constructor prevents instances. The three values live in shared fields, so one
	''' setting is seen by every caller in the process.
	''' </summary>
	Public NotInheritable Class FTPSettings
		Private Sub New()
		End Sub
		Private Shared m_IP As String
		Public Shared Property IP() As String
			Get
				Return m_IP
			End Get
			Set(value As String)
				m_IP = value
			End Set
		End Property
		Private Shared m_UserID As String
		Public Shared Property UserID() As String
			Get
				Return m_UserID
			End Get
			Set(value As String)
				m_UserID = value
			End Set
		End Property
		Private Shared m_Password As String
		Public Shared Property Password() As String
			Get
				Return m_Password
			End Get
			Set(value As String)
				m_Password = value
			End Set
		End Property
	End Class
End Module

' Turns a starting number and a count typed into the form into PDF sheets of barcode labels, one
' label per number. The Generate click splits the range into blocks and passes each block to
' createBarCodes, which writes its own PDF in the temp folder and then opens it. Each label image
' comes from CreateBarcodeImageT. The class-level m is the label counter for the block being
' written and is reset at each call.
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
Imports System.Data.OleDb 'Namespace library : System.Data.dll
Public Class GenerateBarcode

    ''' <summary>
    ''' Set from the text boxes on each Generate click; createBarCodes takes its range as arguments,
    ''' and those argument names hide these fields.
    ''' </summary>
    Dim StartBC As Long = 0
    Dim TotBC As Long = 0
    Dim EndBC As Long
    ''' <summary>
    ''' Label counter shared with createBarCodes, which zeroes it and then runs it over the block.
    ''' </summary>
    Dim m As Integer

    Private Sub GenerateBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Writes labels StartBC through EndBC inclusive into a PDF named after both numbers, e.g.
    ''' 18_33.pdf for 18 and 33, so generating the same block again replaces the earlier file.
    ''' </summary>
    Private Sub createBarCodes(ByVal StartBC, ByVal EndBC)
        Dim i As Integer = 0
        m = 0
        Dim temp As String
        temp = System.IO.Path.GetTempPath
        Dim rplcTxt As String = "file:\"
        temp = Replace(temp, rplcTxt, "")


        Dim filePath As Object = temp & StartBC & "_" & EndBC & ".pdf"

        'check if file is present or not
        Try
            ' If the old file can't be deleted the error is ignored here, and FileMode.Create
            ' below either truncates it or fails into the message box.
            If System.IO.File.Exists(filePath) Then
                System.IO.File.Delete(filePath)
            End If
        Catch ex As Exception

        End Try

        'create document
        Dim document As Document = New Document(PageSize.A4, 5.0F, 5.0F, 25.0F, 5.0F)
        Dim writer As Object
        Try
            writer = PdfWriter.GetInstance(document, New FileStream(filePath, FileMode.Create, FileAccess.Write))
        Catch ex As Exception
            ' Returns without writing a PDF when the file can't be created, e.g. while a viewer
            ' still holds it.
            MsgBox("Error in opening file for writing. Please close pdf file if it is already open.")
            Exit Sub
        End Try
        Dim pt As PdfPTable = New PdfPTable(1)
        Dim dtrow As System.Data.DataTable = New DataTable
        Dim dtPatt As System.Data.DataTable = New DataTable
        Dim ds As DataSet = New DataSet

        'check if its open
        If document.IsOpen = True Then
            document.NewPage()
        Else
            document.Open()
        End If
        pt.FlushContent()
        Dim under1 As PdfGState = New PdfGState()
        Dim under2 As PdfGState = New PdfGState()
        Dim pcb As Object = writer.DirectContentUnder
        Dim xpos As Integer = 0
        Dim ypos As Integer = 0
        ' Both bounds are inclusive, so a block from 1 to 17 writes 17 labels.
        For m = StartBC To EndBC Step 1

            ' A page holds 8 rows of 2 labels, so a sheet's 17th label starts a new page.
            If m > StartBC And (m - StartBC) Mod 16 = 0 Then
                document.NewPage()
                ypos = 0
            End If
            ' The second label of each pair goes in the right column at 824 - ypos and the first in
            ' the left at 770 - ypos. Since ypos grows by 54 per label, each pair shares one row.
            If (m - StartBC) Mod 2 = 1 Then
                'create the first barcode
                Dim barcode128 As iTextSharp.text.Image = CreateBarcodeImageT(m)
                Dim jpg As Object = iTextSharp.text.Image.GetInstance(barcode128)
                jpg.ScalePercent(150.0F)
                jpg.SetAbsolutePosition(390, 824 - ypos)
                ' Opacity 0.8 applies only between SaveState and RestoreState, so it doesn't carry
                ' over into the next label's drawing.
                under1 = New PdfGState()
                under1.FillOpacity = 0.8F
                under1.StrokeOpacity = 0.8F
                pcb = writer.DirectContentUnder
                pcb.SaveState()
                pcb.SetGState(under1)
                pcb.AddImage(jpg)
                pcb.RestoreState()
            Else
                'create the second barcode
                Dim barcode128 As iTextSharp.text.Image = CreateBarcodeImageT(m)
                Dim jpg As Object = iTextSharp.text.Image.GetInstance(barcode128)
                jpg.ScalePercent(150.0F)
                ' For the third label (offset 2), ypos is 108, so it sits at 662, one row of 108
                ' points below the first pair.
                jpg.SetAbsolutePosition(75, 770 - ypos)
                under2 = New PdfGState()
                under2.FillOpacity = 0.8F
                under2.StrokeOpacity = 0.8F
                pcb = writer.DirectContentUnder
                pcb.SaveState()
                pcb.SetGState(under2)
                pcb.AddImage(jpg)
                pcb.RestoreState()
            End If
            xpos = xpos + 100
            ypos = ypos + 54
        Next
        ' Closing finishes the PDF; Process.Start then opens it with the program the system
        ' associates with .pdf files.
        document.Close()
        Dim pdf As New Process
        pdf.StartInfo.FileName = filePath
        pdf.StartInfo.CreateNoWindow = True
        pdf.Start()

    End Sub
    ''' <summary>
    ''' Returns the number as a barcode with human-readable text; callers pass the Integer m, which
    ''' becomes its decimal string.
    ''' </summary>
    Private Shared Function CreateBarcodeImageT(ByVal barcodeText As String) As iTextSharp.text.Image
        Dim barcode128 = New iTextSharp.text.pdf.Barcode128()
        barcode128.CodeType = 9
        barcode128.ChecksumText = True
        barcode128.GenerateChecksum = True
        barcode128.StartStopText = True
        barcode128.Size = 12
        barcode128.Code = barcodeText
        barcode128.BarHeight = 10
        ' Draws the bars in black on white through System.Drawing, saves them as GIF bytes in
        ' memory, and turns those bytes into the iTextSharp image without a temp file.
        Dim CreateDrawingImage = New System.Drawing.Bitmap(barcode128.CreateDrawingImage(System.Drawing.Color.Black, System.Drawing.Color.White).ToBitmap())
        Dim myMemStream As New MemoryStream
        CreateDrawingImage.Save(myMemStream, System.Drawing.Imaging.ImageFormat.Gif)
        Dim tmp As iTextSharp.text.Image = iTextSharp.text.Image.GetInstance(myMemStream.ToArray)
        Return tmp
    End Function ' end createbarcodeimaget

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub cmdBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBarcode.Click
        Dim c As Long
        Dim i As Long
        StartBC = 0
        TotBC = 0
        ' Both boxes must be non-empty; Val reads only a leading number, so text such as abc
        ' counts as 0.
        If txtSBC.Text <> "" And txtTNBC.Text <> "" Then
            StartBC = Val(txtSBC.Text)
            TotBC = Val(txtTNBC.Text)
            EndBC = StartBC + TotBC
            ' c marks the first block, which keeps its start number; later blocks begin at i + 1
            ' because i was the previous block's last label.
            c = 1
            ' Example: start 1 and total 48 give EndBC 49 and sheets 1-17, 18-33 and 34-49. A
            ' final block shorter than 16 labels gets a sheet of its own: total 20 gives 1-17 and 18-21.
            For i = StartBC To EndBC Step 16
                Dim n As Long = Math.Min(i + 16, EndBC)
                ' Skips the last pass once i reaches EndBC. For example, start 1 and total 16 give
                ' one sheet 1-17, and then i = 17 makes n = 17. A total of 0 writes nothing.
                If n > i Then
                    If c = 1 Then
                        createBarCodes(i, n)
                    Else
                        createBarCodes(i + 1, n)
                    End If
                End If
                c = c + 1
            Next i

        Else
            MsgBox("Please check Starting Barcode value and Number of Barcodes required.")
        End If

    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Only the inputs are cleared; the range fields keep their values until the next Generate
        ' click.
        txtSBC.Text = ""
        txtTNBC.Text = ""


    End Sub
End Class

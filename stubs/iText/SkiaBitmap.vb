' Stand-in for the System.Drawing image that iTextSharp 4.1.6's Barcode128.CreateDrawingImage
' returned: the served port iTextSharp.LGPLv2.Core 3.8.1 returns a SkiaSharp.SKBitmap instead.
' ToBitmap hands it on as a System.Drawing.Bitmap (through PNG), for the callers' New Bitmap(...).
Public Module SkiaBitmap
    <System.Runtime.CompilerServices.Extension()>
    Public Function ToBitmap(ByVal image As SkiaSharp.SKBitmap) As System.Drawing.Bitmap
        Using data = image.Encode(SkiaSharp.SKEncodedImageFormat.Png, 100)
            Return New System.Drawing.Bitmap(New System.IO.MemoryStream(data.ToArray()))
        End Using
    End Function
End Module

' Stand-in for iTextSharp 4.1.6's colour class iTextSharp.text.Color, which the served port
' iTextSharp.LGPLv2.Core 3.8.1 calls BaseColor. Compiled into the program (see README), so the
' files' own New Color(...) and Color.BLACK / BLUE / RED / DARK_GRAY lines stay as written;
' BLACK, BLUE and RED are BaseColor's own Black, Blue and Red (VB names ignore case).
Namespace Global.iTextSharp.text
    Public Class Color
        Inherits BaseColor

        Public Shared ReadOnly DARK_GRAY As BaseColor = BaseColor.DarkGray

        Public Sub New(ByVal red As Integer, ByVal green As Integer, ByVal blue As Integer)
            MyBase.New(red, green, blue)
        End Sub

        Public Sub New(ByVal color As System.Drawing.Color)
            MyBase.New(color)
        End Sub
    End Class
End Namespace

' Spells a whole number in English words by splitting it into three-digit groups from the right,
' wording each group with GroupToWords and adding that group's scale word.
Namespace Global.ConvertNumberToWord

    ''' <summary>
    ''' Whole numbers in English words, in the program's own wording (global1.numtochar):
    ''' 1234567 gives "One Million, Two Hundred Thirty Four Thousand, Five Hundred Sixty Seven".
    ''' </summary>
    Public Class NumberToWord

        Private Shared ReadOnly ones() As String = {"Zero", "One", "Two", "Three", "Four", "Five", "Six", "Seven", "Eight", "Nine",
            "Ten", "Eleven", "Twelve", "Thirteen", "Fourteen", "Fifteen", "Sixteen", "Seventeen", "Eighteen", "Nineteen"}
        Private Shared ReadOnly tens() As String = {"Twenty", "Thirty", "Forty", "Fifty", "Sixty", "Seventy", "Eighty", "Ninety"}
        Private Shared ReadOnly scale() As String = {"", "Thousand", "Million", "Billion", "Trillion", "Quadrillion", "Quintillion"}

        ''' <summary>
        ''' Zero returns "Zero" and a negative number skips the loop, giving an empty string. Each
        ''' pass takes n Mod 1000 as the lowest group, and a zero group adds nothing but still
        ''' advances place: 1000005 gives groups 5, 0, 1, so "One Million, Five". scale has an entry
        ''' for every group a Long can hold.
        ''' </summary>
        Public Function NumberToText(ByVal n As Long) As String
            If n = 0 Then Return "Zero"
            Dim res As String = ""
            Dim place As Integer = 0
            Do While n > 0
                Dim part As Integer = CInt(n Mod 1000)
                n \= 1000
                If part > 0 Then res = (GroupToWords(part) & " " & scale(place)).Trim() & If(res = "", "", ", " & res)
                place += 1
            Loop
            Return res
        End Function

        ''' <summary>0 to 999; 345 gives "Three Hundred Forty Five".</summary>
        Private Shared Function GroupToWords(ByVal num As Integer) As String
            Dim res As String = ""
            If num > 99 Then
                res = ones(num \ 100) & " Hundred"
                num = num Mod 100
            End If
            ' tens starts at Twenty, hence the offset of 2: for 45, 45 \ 10 - 2 = 2 gives "Forty",
            ' then ones(5) adds "Five".
            If num >= 20 Then
                res &= " " & tens(num \ 10 - 2)
                num = num Mod 10
                If num > 0 Then res &= " " & ones(num)
            ElseIf num > 0 Then
                res &= " " & ones(num)
            End If
            Return res.Trim()
        End Function

    End Class

End Namespace

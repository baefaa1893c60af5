Imports System.Data.SqlClient
Partial Module global1
    ''' <summary>
    ''' Derives a code string from a registration number. regno needs at least 19 characters, and
    ''' positions 1-4, 5-6 and 7-19 must be single digits, or CInt throws. The variables are
    ''' declared as String, so each computed integer is stored as its decimal text.
    ''' </summary>
    Function Regnowac(ByVal regno) As String
        Dim V1, V2, V3, V4, V5, V6, R1, R2, R3, R4, R5, R6, R7, NR, NA, NA1, NA2, NA3, NA4, NA5, NA6 As String
        Dim Ch As Integer
        ' Sums eight digits: positions 10-15 here and positions 5-6 on the next line. For example,
        ' digits 1,2 and 3,4,5,6,7,8 give 36.
        Ch = CInt(Mid(regno, 10, 1)) + CInt(Mid(regno, 11, 1)) + CInt(Mid(regno, 12, 1)) + CInt(Mid(regno, 13, 1)) + CInt(Mid(regno, 14, 1)) + CInt(Mid(regno, 15, 1))
        Ch = Ch + CInt(Mid(regno, 5, 1)) + CInt(Mid(regno, 6, 1))
        ' Builds a 13-digit string. Right("00"+...,2) keeps the checksum at two characters, so the
        ' sum 36 stays "36" and 7 becomes "07".
        NR = Mid(regno, 1, 4) & Right("00" + CStr(Ch), 2) & Mid(regno, 7, 3) & Mid(regno, 16, 4)
        ' Subtracts each NR digit from 9. R4, R5 and R6 use 1, 7 and 3 instead, so they can be
        ' negative; R4 is -8 for a digit 9.
        V1 = 9 - CInt(Mid(NR, 1, 1))
        V2 = 9 - CInt(Mid(NR, 2, 1))
        V3 = 9 - CInt(Mid(NR, 3, 1))
        V4 = 9 - CInt(Mid(NR, 4, 1))
        V5 = 9 - CInt(Mid(NR, 5, 1))
        V6 = 9 - CInt(Mid(NR, 6, 1))
        R1 = 9 - CInt(Mid(NR, 7, 1))
        R2 = 9 - CInt(Mid(NR, 8, 1))
        R3 = 9 - CInt(Mid(NR, 9, 1))
        R4 = 1 - CInt(Mid(NR, 10, 1))
        R5 = 7 - CInt(Mid(NR, 11, 1))
        R6 = 3 - CInt(Mid(NR, 12, 1))
        R7 = 9 - CInt(Mid(NR, 13, 1))
        ' Combines each pair by parity. Two even values give their absolute difference (8,2 gives
        ' 6). Two odd values give their sum (3,5 gives 8). Mixed parity gives the first plus twice
        ' the second (4,7 gives 18). A negative odd value has Mod 2 equal to -1, so it counts as
        ' odd.
        If CInt(R5) Mod 2 = 0 And CInt(R1) Mod 2 = 0 Then
            If CInt(R5) - CInt(R1) > 0 Then NA = CInt(R5) - CInt(R1)
            If CInt(R5) - CInt(R1) < 0 Then NA = -1 * (CInt(R5) - CInt(R1))
        ElseIf CInt(R5) Mod 2 <> 0 And CInt(R1) Mod 2 <> 0 Then
            NA = CInt(R5) + CInt(R1)
        Else
            NA = CInt(R5) + (2 * CInt(R1))
        End If
        ' Each combined value gets one more digit value added to it before it is kept.
        NA1 = CInt(NA) + CInt(R7)
        If CInt(V1) Mod 2 = 0 And CInt(R3) Mod 2 = 0 Then
            If CInt(V1) - CInt(R3) > 0 Then NA = CInt(V1) - CInt(R3)
            If CInt(V1) - CInt(R3) < 0 Then NA = -1 * (CInt(V1) - CInt(R3))
        ElseIf CInt(V1) Mod 2 <> 0 And CInt(R3) Mod 2 <> 0 Then
            NA = CInt(V1) + CInt(R3)
        Else
            NA = CInt(V1) + (2 * CInt(R3))
        End If
        NA2 = CInt(NA) + CInt(R5)
        If CInt(V2) Mod 2 = 0 And CInt(V6) Mod 2 = 0 Then
            If CInt(V2) - CInt(V6) > 0 Then NA = CInt(V2) - CInt(V6)
            If CInt(V2) - CInt(V6) < 0 Then NA = -1 * (CInt(V2) - CInt(V6))
        ElseIf CInt(V2) Mod 2 <> 0 And CInt(V6) Mod 2 <> 0 Then
            NA = CInt(V2) + CInt(V6)
        Else
            NA = CInt(V2) + (2 * CInt(V6))
        End If
        NA3 = CInt(NA) + CInt(R6)
        If CInt(R2) Mod 2 = 0 And CInt(R7) Mod 2 = 0 Then
            If CInt(R2) - CInt(R7) > 0 Then NA = CInt(R2) - CInt(R7)
            If CInt(R2) - CInt(R7) < 0 Then NA = -1 * (CInt(R2) - CInt(R7))
        ElseIf CInt(R2) Mod 2 <> 0 And CInt(R7) Mod 2 <> 0 Then
            NA = CInt(R2) + CInt(R7)
        Else
            NA = CInt(R2) + (2 * CInt(R7))
        End If
        NA4 = CInt(NA) + CInt(R7)
        If CInt(V3) Mod 2 = 0 And CInt(V4) Mod 2 = 0 Then
            If CInt(V3) - CInt(V4) > 0 Then NA = CInt(V3) - CInt(V4)
            If CInt(V3) - CInt(V4) < 0 Then NA = -1 * (CInt(V3) - CInt(V4))
        ElseIf CInt(V3) Mod 2 <> 0 And CInt(V4) Mod 2 <> 0 Then
            NA = CInt(V3) + CInt(V4)
        Else
            NA = CInt(V3) + (2 * CInt(V4))
        End If
        NA5 = CInt(NA) + CInt(R6)
        If CInt(R6) Mod 2 = 0 And CInt(V5) Mod 2 = 0 Then
            If CInt(R6) - CInt(V5) > 0 Then NA = CInt(R6) - CInt(V5)
            If CInt(R6) - CInt(V5) < 0 Then NA = -1 * (CInt(R6) - CInt(V5))
        ElseIf CInt(R6) Mod 2 <> 0 And CInt(V5) Mod 2 <> 0 Then
            NA = CInt(R6) + CInt(V5)
        Else
            NA = CInt(R6) + (2 * CInt(V5))
        End If
        NA6 = CInt(NA) + CInt(R5)
        ' Concatenates the six sums and R4 as text. The length varies, and a negative R4 adds a
        ' "-".
        NA = Trim(NA1) & Trim(NA2) & Trim(NA3) & Trim(NA4) & Trim(NA5) & Trim(NA6) & Trim(R4)
        ' Removing every "0" and "1" leaves only the digits 2-9 and "-". The result can be empty.
        NA = Replace(NA, "0", "")
        NA = Replace(NA, "1", "")
        Return NA
    End Function


End Module

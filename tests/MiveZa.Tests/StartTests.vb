Public Class StartTests

    <Fact>
    Public Sub AadhaarNumbersPassTheVerhoeffCheckOnlyWhenTheCheckDigitIsRight()
        Assert.True(MiveZa.global1.validateAdhaar("234123412346"))
        Assert.False(MiveZa.global1.validateAdhaar("234123412347"))
        Assert.False(MiveZa.global1.validateAdhaar("234123412364"))
    End Sub

    <Fact>
    Public Sub RegistrationCheckCodeIsMadeFromTheRegistrationNumber()
        Dim code = MiveZa.global1.Regnowac("HY25FL1230000000123")
        Assert.Equal(code, MiveZa.global1.Regnowac("HY25FL1230000000123"))
        Assert.NotEqual(code, MiveZa.global1.Regnowac("HY25FL1230000000124"))
    End Sub

End Class

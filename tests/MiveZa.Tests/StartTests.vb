''' <summary>
''' Checks two global1 helpers on fixed inputs. validateAdhaar accepts one number but rejects it
''' with the last digit changed or the last two digits swapped. Regnowac maps each registration
''' number to a fixed code.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub AadhaarNumbersPassTheVerhoeffCheckOnlyWhenTheCheckDigitIsRight()
        Assert.True(MiveZa.global1.validateAdhaar("234123412346"))
        Assert.False(MiveZa.global1.validateAdhaar("234123412347"))
        Assert.False(MiveZa.global1.validateAdhaar("234123412364"))
    End Sub

    <Fact>
    Public Sub RegistrationWebAccessCodeIsMadeFromTheRegistrationNumber()
        Assert.Equal("32926866", MiveZa.global1.Regnowac("2025100110000000123"))
        Assert.Equal("2929262366", MiveZa.global1.Regnowac("2025100110000000124"))
    End Sub

End Class

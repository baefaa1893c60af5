Public Class G3OpenTmp
    <Fact>
    Public Sub OpenAll()
        SignIn()
        MiveZa.global1.current_eno = "G3NONE"
        MiveZa.global1.current_regno = "G3NONE"
        MiveZa.global1.cancelD = "M"
        Dim errs As New List(Of String)
        Dim names = {"NEFTCheck", "NEFTModificationAdmin", "NEFTModificationHistory", "NEFTRev", "collectdues1", "CollectTaxDiffInstwise", "canceldues", "canceldues1",
                     "Bcollect", "CashDepositChallan", "VerifyBank", "UPIFollow", "strcoll", "strcollection", "strdprint", "replacement", "replacement1",
                     "ReplacementMega", "FinanceDNoteMega", "approvalscreen", "FbankMaster", "Admin", "showwallet", "strcollection2"}
        For Each n In names
            Messages.Clear()
            Try
                Dim f = CType(Activator.CreateInstance(GetType(MiveZa.global1).Assembly.GetType("MiveZa." & n)), Form)
                f.Show()
                Pump(100)
                f.Close()
                errs.Add(n & ": ok " & String.Join(" | ", Messages))
            Catch ex As Exception
                errs.Add(n & ": " & ex.GetBaseException().GetType().Name & " " & ex.GetBaseException().Message & " " & ex.GetBaseException().StackTrace.Split(Chr(10)).FirstOrDefault(Function(l) l.Contains("MiveZa")))
            End Try
        Next
        Assert.True(False, String.Join(Environment.NewLine, errs))
    End Sub
End Class

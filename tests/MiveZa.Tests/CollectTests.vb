''' <summary>
''' Home > Enrollment > Edit > Collect Dues: dues merged or split on the dues screen end Paid once their instruments
''' are submitted, and are not listed again.
''' </summary>
Public Class CollectTests

    ''' <summary>Home > Enrollment > Edit of a new enrolment with its two unpaid dues (both DD), then Collect Dues; the
    ''' enrolment screen and the dues screen.</summary>
    Private Shared Function OpenCollectDues(ByRef eno As String, ByRef enr As MiveZa.enrscr1) As MiveZa.Collectdues
        SignIn()
        eno = NewEnrolment(NewRegistration("8", "C", "M"), "HY28", "C")
        UnpaidDues(eno, secondMode:="DD")
        enr = EditEnrolment(eno)
        Click(enr, "CollectDuesToolStripMenuItem")
        Return Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
    End Function

    ''' <summary>Collect selected Instr., then each instrument a DD of today for its amount, submitted.</summary>
    Private Shared Sub Collect(dues As MiveZa.Collectdues)
        Find(Of Button)(dues, "Button2").PerformClick()
        Pump()
        Dim fees = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Last()
        FillInstruments(Find(Of DataGridView)(fees, "dgschol1"), "61010")
        Find(Of Button)(fees, "Button2").PerformClick()
        Pump()
        Assert.True(Messages.Contains("Successfully submitted."), String.Join(" | ", Messages))
    End Sub

    ''' <summary>The dues Collect Dues lists for the enrolment, opened anew.</summary>
    Private Shared Function Listed(enr As MiveZa.enrscr1) As Integer
        Click(enr, "CollectDuesToolStripMenuItem")
        Return Find(Of DataGridView)(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single(), "dgschol").RowCount
    End Function

    <Fact>
    Public Sub MergedDuesEndPaidWhenCollected()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = OpenCollectDues(eno, enr)
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True
        Find(Of Button)(dues, "Button6").PerformClick()
        Collect(dues)
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        Assert.Equal(0, Listed(enr))
    End Sub

    <Fact>
    Public Sub SplitDueEndsPaidWhenItsPartsAreCollected()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = OpenCollectDues(eno, enr)
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", "2900", "3000")
        Assert.Equal(3, Find(Of DataGridView)(dues, "dgschol").RowCount)
        Assert.Equal("Due", Scalar("SELECT status FROM dues WHERE eno = @p0 AND clubid = 2", eno))
        Collect(dues)
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        Assert.Equal(0, Listed(enr))
    End Sub

End Class

''' <summary>
''' Home > Enrollment > Edit > Collect Dues: dues merged or split on the dues screen end Paid once their instruments
''' are submitted, and are not listed again.
''' </summary>
Public Class CollectTests

    ''' <summary>Home > Enrollment > Edit of a new enrolment with its two unpaid dues (both DD; then what
    ''' <paramref name="prepare"/> does to the enrolment), then Collect Dues; the enrolment screen and the dues screen.</summary>
    Friend Shared Function OpenCollectDues(ByRef eno As String, ByRef enr As MiveZa.enrscr1, Optional prepare As Action(Of String) = Nothing) As MiveZa.Collectdues
        SignIn()
        eno = NewEnrolment(NewRegistration("C", "M"), "HY28", "C")
        UnpaidDues(eno, secondMode:="DD")
        prepare?.Invoke(eno)
        enr = EditEnrolment(eno)
        Click(enr, "CollectDuesToolStripMenuItem")
        Return Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
    End Function

    ''' <summary>Collect selected Instr., then each instrument a DD of today for its amount (but row <paramref name="blank"/>,
    ''' left empty, then <paramref name="edit"/> done to the instruments), submitted.</summary>
    Friend Shared Sub Collect(dues As MiveZa.Collectdues, Optional blank As Integer = -1, Optional edit As Action(Of DataGridView) = Nothing)
        Find(Of Button)(dues, "Button2").PerformClick()
        Pump()
        Dim fees = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Last()
        Dim g = Find(Of DataGridView)(fees, "dgschol1")
        FillInstruments(g, "61010")
        For c = 5 To 9
            If blank >= 0 Then g.Item(c, blank).Value = Nothing
        Next
        edit?.Invoke(g)
        Find(Of Button)(fees, "Button2").PerformClick()
        Pump()
        Assert.True(Messages.Contains("Successfully submitted."), String.Join(" | ", Messages))
    End Sub

    ''' <summary>The dues Collect Dues lists for the enrolment, opened anew: their Fee+Tax, least first.</summary>
    Friend Shared Function Listed(enr As MiveZa.enrscr1) As String()
        Click(enr, "CollectDuesToolStripMenuItem")
        Dim g = Find(Of DataGridView)(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single(), "dgschol")
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(10).Value)).OrderBy(Function(v) Val(v)).ToArray()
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
        Assert.Empty(Listed(enr))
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
        Assert.Empty(Listed(enr))
    End Sub

End Class

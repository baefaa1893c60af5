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
        Dim answer = AnswerInputBox("Enrollment Edit", eno)
        Dim shell = OpenItem("EditToolStripMenuItem")
        answer.Stop()
        enr = Pane(shell, "SplitContainer1", False).Controls.OfType(Of MiveZa.enrscr1)().Single()
        Click(enr, "CollectDuesToolStripMenuItem")
        Return Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
    End Function

    ''' <summary>Collect selected Instr., then each instrument a DD of today for its amount, submitted.</summary>
    Private Shared Sub Collect(dues As MiveZa.Collectdues)
        Find(Of Button)(dues, "Button2").PerformClick()
        Pump()
        Dim fees = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Last()
        Dim g = Find(Of DataGridView)(fees, "dgschol1")
        For i = 0 To g.RowCount - 1
            g.Item(5, i).Value = g.Item(1, i).Value
            g.Item(6, i).Value = "DD"
            g.Item(7, i).Value = DateTime.Today.ToString("dd-MM-yyyy")
            g.Item(8, i).Value = "61010" & i
            g.Item(9, i).Value = CType(g.Columns(9), DataGridViewComboBoxColumn).Items(0)
            g.Item(10, i).Value = "Local"
        Next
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
        Find(Of DataGridView)(dues, "dgschol").Item(0, 1).Value = True
        Typed = Function(prompt) "2"
        Find(Of Button)(dues, "Button5").PerformClick()
        Pump()
        Typed = Nothing
        Dim split = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.collectdues1)().Single()
        Dim parts = Find(Of DataGridView)(split, "dgschol")
        For i = 0 To 1
            parts.Item(0, i).Value = "DD"
            parts.Item(1, i).Value = CType(parts.Columns(1), DataGridViewComboBoxColumn).Items(0)
            parts.Item(2, i).Value = {"2900", "3000"}(i)
        Next
        Find(Of Button)(split, "Button6").PerformClick()
        Assert.Equal(3, Find(Of DataGridView)(dues, "dgschol").RowCount)
        Assert.Equal("Due", Scalar("SELECT status FROM dues WHERE eno = @p0 AND clubid = 2", eno))
        Collect(dues)
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0", eno))
        Assert.Equal(0, Listed(enr))
    End Sub

End Class

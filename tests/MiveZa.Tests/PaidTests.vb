
''' <summary>
''' Home > Enrollment > Edit > Collect Dues (issue 25, parts 1 to 4): after a collection a due is Paid when, and only
''' when, what was collected covers it, and Collect Dues lists what is still owed (Fee+Tax, least first).
''' </summary>
Public Class PaidTests

    ''' <summary>Under an OPTIONAL exit plan the refundable second due (5900) is left blank (PARTIAL: YES): it stays Due.</summary>
    <Fact>
    Public Sub DueLeftUncollectedStaysDue()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                     Exec("INSERT IGNORE INTO feeplans (feeplancode, exitplan) VALUES ('HYEXITOPT', 'OPTIONAL')")
                                                     Exec("UPDATE enrollment SET feeplancode = 'HYEXITOPT' WHERE eno = @p0", e)
                                                     Exec("UPDATE dues SET refundable = NULL WHERE eno = @p0 AND clubid = 1", e)
                                                 End Sub)
        Typed = Function(prompt) "YES"
        CollectTests.Collect(dues, blank:=1)
        Assert.Equal({"5900"}, CollectTests.Listed(enr))
    End Sub

    ''' <summary>The second due split in two (2900 + 3000), then a Split of the first begun and left (0 parts): all collected,
    ''' the split due is Paid too.</summary>
    <Fact>
    Public Sub SplitDueIsPaidAfterASecondSplitIsBegun()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr)
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", "2900", "3000")
        Find(Of DataGridView)(dues, "dgschol").Item(0, 0).Value = True
        Typed = Function(prompt) "0"
        Find(Of Button)(dues, "Button5").PerformClick()
        Typed = Nothing
        CollectTests.Collect(dues)
        Assert.Empty(CollectTests.Listed(enr))
    End Sub

    ''' <summary>At centre 50 with a third due equal to the second (5900, same date and mode): the second split in two, and
    ''' only the first due and the 2900 part ticked and collected. 3000 of the split due and the equal due stay owed.</summary>
    <Fact>
    Public Sub SplitDuePartlyCollectedKeepsTheRestOwed()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) " &
                                                            "SELECT eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, 3, 0, status FROM dues WHERE eno = @p0 AND clubid = 2", e))
        MiveZa.global1.DEFAULTRCCODE = "50"
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", "2900", "3000")
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        For Each r As DataGridViewRow In grid.Rows
            r.Cells(0).Value = {"11800", "2900"}.Contains(CStr(r.Cells(10).Value))
        Next
        CollectTests.Collect(dues)
        Assert.Equal({"3000", "5900"}, CollectTests.Listed(enr))
    End Sub

    ''' <summary>With every due paid, Add excess takes an admin fee of 1180 (1392 with tax, no club): collected, it is Paid.</summary>
    <Fact>
    Public Sub AdminFeeIsPaidWhenCollected()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) Exec("UPDATE dues SET status = 'Paid' WHERE eno = @p0", e))
        Typed = Function(prompt) "1180"
        Find(Of Button)(dues, "Button3").PerformClick()
        Typed = Nothing
        Assert.Equal("1392", CStr(Find(Of DataGridView)(dues, "dgschol").Item(10, 0).Value))
        CollectTests.Collect(dues)
        Assert.Empty(CollectTests.Listed(enr))
    End Sub

End Class

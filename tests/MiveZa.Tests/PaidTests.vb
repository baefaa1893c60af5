
''' <summary>
''' Home > Enrollment > Edit > Collect Dues: after a collection a due is Paid when, and only
''' when, what was collected covers it, and Collect Dues lists what is still owed (Fee+Tax, least first).
''' </summary>
Public Class PaidTests

    ''' <summary>Under an OPTIONAL exit plan the refundable second due (5900) is left blank (PARTIAL: YES): it stays Due. A waived
    ''' instalment (Course 5000 and its concession of 5000 in one club, 0 in 60 days) with an excess of 1180 added on it, and
    ''' one waived but 8 (9 with tax) in another club, are Paid by their instruments (0 and 1180, 9).</summary>
    <Fact>
    Public Sub DueLeftUncollectedStaysDue()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                     Exec("INSERT IGNORE INTO feeplans (feeplancode, exitplan) VALUES ('HYEXITOPT', 'OPTIONAL')")
                                                     Exec("UPDATE enrollment SET feeplancode = 'HYEXITOPT' WHERE eno = @p0", e)
                                                     Exec("UPDATE dues SET refundable = NULL WHERE eno = @p0 AND clubid = 1", e)
                                                     Exec("INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, favour, clubid, status) VALUES " &
                                                          "(@p0, NULL, 'TF', 5000, 18, DATE_ADD(CURDATE(), INTERVAL 60 DAY), 'DD', 'Course Fee', 'FEE FL DBS', 3, 'Due'), " &
                                                          "(@p0, ' - Merit', 'TF', -5000, 18, DATE_ADD(CURDATE(), INTERVAL 60 DAY), 'DD', 'Course Fee', 'FEE FL DBS', 3, 'Due')", e)
                                                     Exec("INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, favour, clubid, status) SELECT eno, scholtype, feehead, amount + 8 * (amount < 0), strate, duedate, mode, feecategory, favour, 4, status FROM dues WHERE eno = @p0 AND clubid = 3", e)
                                                 End Sub)
        Find(Of DataGridView)(dues, "dgschol").Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(10).Value) = "0").Cells(0).Value = True
        Typed = Function(prompt) If(prompt.Contains("Excess"), "1180", "YES")
        Find(Of Button)(dues, "Button3").PerformClick()
        CollectTests.Collect(dues, blank:=1)
        Assert.Equal({"5900"}, CollectTests.Listed(enr))
    End Sub

    ''' <summary>At centre 50, with yesterday's Course due of 3000 and a Books due of 2100 beside the two: the first (11800)
    ''' split in two (6000 + 5800), then a Split of the Books due begun and left (0 parts), only the parts ticked and
    ''' collected: the split due is Paid, yesterday's and the Books due stay owed.</summary>
    <Fact>
    Public Sub SplitDueIsPaidAfterASecondSplitIsBegun()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) VALUES " &
                                                            "(@p0, 'TF', 3000, 0, DATE_SUB(CURDATE(), INTERVAL 1 DAY), 'DD', 'Course Fee', 'FEE FL DBS', 'No', 3, 0, 'Due'), " &
                                                            "(@p0, 'BS', 2100, 0, DATE_ADD(CURDATE(), INTERVAL 10 DAY), 'DD', 'Books', 'FEE FL DBS', 'No', 4, 0, 'Due')", e))
        MiveZa.global1.DEFAULTRCCODE = "50"
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", "6000", "5800")
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(1).Value) = "Books").Cells(0).Value = True
        Typed = Function(prompt) "0"
        Find(Of Button)(dues, "Button5").PerformClick()
        Typed = Nothing
        For Each r As DataGridViewRow In grid.Rows
            r.Cells(0).Value = {"6000", "5800"}.Contains(CStr(r.Cells(10).Value))
        Next
        CollectTests.Collect(dues)
        Assert.Equal({"2100", "3000", "5900"}, CollectTests.Listed(enr))
    End Sub

    ''' <summary>At centre 50 with a due equal to the second (5900, same date and mode) but in favour of HDFC and of the lower
    ''' club: the second split in two, and only the first due and the 2900 part ticked and collected. 3000 of the split due
    ''' and the HDFC due stay owed, nothing of the HDFC due Paid. Or with the finalised dues of a <paramref name="plan"/>
    ''' (TF 10004 and 5003 at 50 %: 2951 and 1476; TF 11947 and 3585 at 70 %: 1269 and 381) and an excess of 590 added on the
    ''' first, the row of each pair of <paramref name="parts"/>' sum split in them in turn (the excess last), and only the rows
    ''' of the Fee+Tax <paramref name="ticked"/> (of the excess's split) collected: <paramref name="owed"/> listed, the excess
    ''' Paid (in part: 90 stays owed), no other due cut. What is then owed collected, enosearch's fee is what was paid.</summary>
    <Theory>
    <InlineData("", "2900 3000", "11800 2900", "3000 5900", "Due")>
    <InlineData("Fifty 10004 -5002 -2501 5003 -2502 -1250", "500 976 500 90", "500 90", "1476 2951", "Paid")>
    <InlineData("Fifty 10004 -5002 -2501 5003 -2502 -1250", "500 90", "2951 500 90", "1476", "Paid")>
    <InlineData("Seventy 11947 -8363 -2509 3585 -2510 -752", "500 769 500 90", "500 90", "381 1269", "Paid")>
    <InlineData("Fifty 10004 -5002 -2501 5003 -2502 -1250", "500 90", "2951 500", "90 1476", "Due,Paid")>
    Public Sub SplitDuePartlyCollectedKeepsTheRestOwed(plan As String, parts As String, ticked As String, owed As String, status As String)
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing, p = parts.Split(" "c)
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                     Exec("UPDATE dues SET clubid = 3 WHERE eno = @p0 AND clubid = 2", e)
                                                     Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) " &
                                                          "SELECT eno, feehead, amount, strate, duedate, mode, feecategory, 'FEE FL HDFC', refundable, 2, 0, status FROM dues WHERE eno = @p0 AND clubid = 3", e)
                                                     If plan <> "" Then FinalisedDues(e, plan)
                                                 End Sub)
        MiveZa.global1.DEFAULTRCCODE = "50"
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        If plan <> "" Then
            grid.Item(0, 0).Value = True
            Typed = Function(prompt) "590"
            Find(Of Button)(dues, "Button3").PerformClick()
            Typed = Nothing
            For Each r As DataGridViewRow In grid.Rows
                r.Cells(0).Value = False
            Next
        End If
        For i = 0 To p.Length - 1 Step 2
            Dim sum = Val(p(i)) + Val(p(i + 1))
            SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", p(i), p(i + 1), grid.Rows.Cast(Of DataGridViewRow).Last(Function(r) Val(r.Cells(10).Value) = sum).Index)
        Next
        For Each v In ticked.Split(" "c)
            grid.Rows.Cast(Of DataGridViewRow).OrderByDescending(Function(r) Val(r.Cells(9).Value)).First(Function(r) CStr(r.Cells(10).Value) = v).Cells(0).Value = True
        Next
        CollectTests.Collect(dues)
        Assert.Equal(owed.Split(" "c), CollectTests.Listed(enr))
        Assert.Equal(status, Scalar("SELECT GROUP_CONCAT(DISTINCT status ORDER BY status) FROM dues WHERE eno = @p0 AND (favour = 'FEE FL HDFC' OR scholtype = 'Excess')", eno))
        CollectWhatIsLeft(enr, eno)
    End Sub

    ''' <summary>The enrolment's dues replaced by a plan's as the calculator finalises them (<paramref name="plan"/>: the
    ''' concessions' name, Fifty at 50 % or Seventy at 70 %, then the lines, three a club: TF, DD today at 18 %, favour FL,
    ''' Course Fee).</summary>
    Private Shared Sub FinalisedDues(eno As String, plan As String)
        Dim a = plan.Split(" "c)
        Exec("DELETE FROM dues WHERE eno = @p0", eno)
        For i = 1 To a.Length - 1
            Exec("INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, clubid, status) VALUES " &
                 "(@p0, IF(@p1 < 0, @p2, NULL), 'TF', @p1, 18, CURDATE(), 'DD', 'Course Fee', IF(@p1 < 0, IF(@p2 = 'Fifty', 50, 70), NULL), 'FL', @p3, 'Due')", eno, Val(a(i)), a(0), If(i < 4, 1, 2))
        Next
    End Sub

    ''' <summary>At centre 50, the first due (11800) split in the first two of <paramref name="parts"/> (6000 + 5800, or 5900 +
    ''' 5900 beside the second due of 5900 in 30 days or of the same day and mode; a second of parts joined by "+", in those),
    ''' then, when told, a look-alike second due (11800 in 10 days) split too (5900 + 5900), or the second due (5900 the same
    ''' day) split in the other two (3000 + 2900 after 3000 + 8800: first parts alike), and only the parts ticked
    ''' (of two alike, the last split's) collected: the due split is paid, not the look-alike (of the same favour and
    ''' category, Fee+Tax the parts' sum or the last split; beside the second due's own split, the first due, left wholly
    ''' Due); with <paramref name="closed"/>, the second due split in those parts first in a screen left uncollected (Collect
    ''' Dues opened again): that split pays nothing. What is then owed collected, enosearch's fee is what was
    ''' paid.</summary>
    <Theory>
    <InlineData("5900 5900", False, "5900", 30)>
    <InlineData("6000 5800", True, "6000 5800", 10)>
    <InlineData("5900 5900", False, "5900", 0)>
    <InlineData("3000 8800 3000 2900", False, "3000", 0)>
    <InlineData("3000 2900+5900", False, "3000 2900", 0, "3000 2900")>
    Public Sub SplitMoneyPaysTheDueSplitNotALookAlike(parts As String, second As Boolean, ticked As String, day As Integer, Optional closed As String = "")
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing, p = parts.Split(" "c)
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) Exec("UPDATE dues SET amount = IF(@p1, 10000, amount), duedate = DATE_ADD(CURDATE(), INTERVAL @p2 DAY) WHERE eno = @p0 AND clubid = 2", e, second, day))
        MiveZa.global1.DEFAULTRCCODE = "50"
        If closed <> "" Then
            SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", closed.Split(" "c)(0), closed.Split(" "c)(1))
            Click(enr, "CollectDuesToolStripMenuItem")
            dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
        End If
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", p(0), p(1), grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(8).Value) = "1").Index)
        If second OrElse p.Length > 2 Then SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", If(second, "5900", p(2)), If(second, "5900", p(3)), 0)
        For Each v In ticked.Split(" "c)
            grid.Rows.Cast(Of DataGridViewRow).OrderByDescending(Function(r) Val(r.Cells(9).Value)).First(Function(r) CStr(r.Cells(10).Value) = v AndAlso CStr(r.Cells(9).Value) <> "" AndAlso Not True.Equals(r.Cells(0).Value)).Cells(0).Value = True
        Next
        CollectTests.Collect(dues)
        Assert.Equal("Due", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0 AND clubid = @p1", eno, If(p.Length > 2, 1, 2)))
        Assert.Equal(If(p.Length > 2, {p(3), "11800"}, If(second, {"11800"}, {"5900", "5900"})), CollectTests.Listed(enr))
        CollectWhatIsLeft(enr, eno)
    End Sub

    ''' <summary>Every row the Collect Dues screen in the right pane lists ticked and collected: nothing is left listed, and
    ''' enosearch's paid is its fee (or up to <paramref name="over"/> more).</summary>
    Private Shared Sub CollectWhatIsLeft(enr As MiveZa.enrscr1, eno As String, Optional over As Integer = 0)
        Dim dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
        For Each r As DataGridViewRow In Find(Of DataGridView)(dues, "dgschol").Rows
            r.Cells(0).Value = True
        Next
        CollectTests.Collect(dues)
        Assert.Empty(CollectTests.Listed(enr))
        Dim basis = Query("SELECT totalfee, paid FROM enosearch WHERE enrollmentno = @p0", eno).Rows(0)
        Assert.InRange(CInt(basis(1)), CInt(basis(0)), CInt(basis(0)) + over)
    End Sub

    ''' <summary>With no refundable date, an excess of 590 (or <paramref name="amount"/>: 10 on a part, listed 9; 9 before the
    ''' merge, as a 10 typed is stored 8, 9 with tax) added on the 6000 part of the first due split (6000 + 5800), or
    ''' on the two dues merged (17700), or (<paramref name="before"/>) on the first due (11800; 10620 with a Merit of -1000
    ''' beside a PDC second, then split 5310 + 5310) before it is so split or merged, or on the two dues merged (17700, beside
    ''' a PDC of 4720 in 40 days) before that row is split 8850 + 8850, and those rows ticked collected (at centre 50;
    ''' elsewhere every row): a part's money pays the due split (a merged row's parts all the dues merged, of both dates), the
    ''' merged row's the dues merged, and the excess is Paid only when collected, one of 10 or less too; what is then owed
    ''' collected, enosearch's fee is what was paid. With <paramref name="other"/>, the PDC of 4720 is there too and, after,
    ''' the row of those parts' sum (the second due, the PDC or the excess) is split in them; an amount "a/b" is
    ''' an excess of a added on the row of the Fee+Tax b (the second due, then DD today; no PDC), split in them before the
    ''' row is.</summary>
    <Theory>
    <InlineData("HY", "6000", False, "6000 590", "", "Paid")>
    <InlineData("50", "6000", False, "6000 590", "5800 5900", "Paid")>
    <InlineData("50", "17700", False, "17700", "590", "Due")>
    <InlineData("HY", "6000", True, "", "", "Paid")>
    <InlineData("50", "6000", True, "6000 5800 590", "5900", "Paid")>
    <InlineData("HY", "17700", True, "", "", "Paid")>
    <InlineData("HY", "5310", True, "", "", "Paid")>
    <InlineData("50", "5310", True, "5310 590", "5900", "Paid")>
    <InlineData("HY", "8850", True, "", "", "Paid")>
    <InlineData("50", "8850", True, "8850 590", "4720", "Paid")>
    <InlineData("50", "6000", False, "6000 5800", "9 5900", "Due", "10")>
    <InlineData("50", "17700", True, "17700 9", "", "Paid", "9")>
    <InlineData("HY", "6000", True, "", "", "Paid", "590", "3000 2900")>
    <InlineData("50", "6000", True, "6000 5800 590 3000 2900", "4720", "Paid", "590", "3000 2900")>
    <InlineData("HY", "8850", True, "", "", "Paid", "590", "2360 2360")>
    <InlineData("HY", "2000", True, "", "", "Paid", "4720/5900", "2000 2720")>
    <InlineData("50", "3000", True, "2000 2720", "5900 11800", "Paid", "4720/5900", "2000 2720")>
    Public Sub ExcessBesideASplitOrMergedRowIsPaidOnlyWhenCollected(centre As String, row As String, before As Boolean, ticked As String, owed As String, excess As String, Optional amount As String = "590", Optional other As String = "")
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing, first = If(row = "5310", 10620, If(row = "8850", 17700, 11800)), at = amount.Split("/"c)
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                     Exec("UPDATE dues SET refundable = NULL, mode = IF(@p1 AND clubid = 2, 'PDC', mode), duedate = IF(@p2 AND clubid = 2, CURDATE(), duedate) WHERE eno = @p0", e, first < 11800, at.Length > 1)
                                                     Exec("INSERT INTO dues (eno, scholtype, feehead, amount, strate, duedate, mode, feecategory, scholper, favour, clubid, splitid, status) " &
                                                          "SELECT eno, ' - Merit', feehead, -1000, strate, duedate, mode, feecategory, 10, favour, clubid, splitid, status FROM dues WHERE eno = @p0 AND clubid = 1 AND @p1", e, first < 11800)
                                                     Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, clubid, splitid, status) " &
                                                          "SELECT eno, feehead, 4000, strate, DATE_ADD(duedate, INTERVAL 10 DAY), 'PDC', feecategory, favour, 3, splitid, status FROM dues WHERE eno = @p0 AND clubid = 2 AND @p1", e, first > 11800 OrElse other <> "" AndAlso at.Length = 1)
                                                 End Sub)
        MiveZa.global1.DEFAULTRCCODE = centre
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        Dim merge = Sub()
                        grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True
                        Find(Of Button)(dues, "Button6").PerformClick()
                    End Sub
        If first > 11800 Then merge()
        CollectWithExcess(dues, If(at.Length > 1, at(1), If(before, CStr(first), row)), at(0), ticked, before,
                          Sub()
                              Dim o = other.Split(" "c), split = Sub() SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", o(0), o(1), grid.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells(10).Value) = Val(o(0)) + Val(o(1))).Index)
                              If at.Length > 1 Then split()
                              If row = "17700" Then
                                  merge()
                              Else
                                  SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", row, CStr(first - Val(row)), grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(10).Value) = CStr(first)).Index)
                              End If
                              If other <> "" AndAlso at.Length = 1 Then split()
                          End Sub)
        Assert.Equal(owed.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), CollectTests.Listed(enr))
        Assert.Equal(excess, Scalar("SELECT status FROM dues WHERE eno = @p0 AND scholtype = 'Excess'", eno))
        If owed <> "" Then
            Dim rest = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
            For Each r As DataGridViewRow In Find(Of DataGridView)(rest, "dgschol").Rows
                r.Cells(0).Value = True
            Next
            CollectTests.Collect(rest)
            Assert.Empty(CollectTests.Listed(enr))
        End If
        Dim basis = Query("SELECT totalfee, paid FROM enosearch WHERE enrollmentno = @p0", eno).Rows(0)
        Assert.Equal(CInt(basis(0)), CInt(basis(1)))
    End Sub

    ''' <summary>At centre 50 (no refundable date) an excess of <paramref name="excess"/> (listed as <paramref name="owed"/>)
    ''' added on the first due (11800) and only the due ticked and collected: the excess stays owed, one of 10 too; then 1180
    ''' added on the second (5900) and only the two excesses collected: they are Paid, the second due stays owed. With
    ''' <paramref name="parts"/>, at HY, of a plan's dues at 50 % instead (2951 and 1476, as finalised): the excess added on
    ''' the 2951, then split in the first two parts (the 1476 in the next two), every row collected: every due is Paid, none
    ''' cut, nothing listed, enosearch's fee is what was paid.</summary>
    <Theory>
    <InlineData("590", "590")>
    <InlineData("10", "9")>
    <InlineData("590", "", "500 90")>
    <InlineData("590", "", "500 90 500 976")>
    <InlineData("590", "", "300 290 500 976")>
    Public Sub ExcessIsPaidOnlyWhenCollected(excess As String, owed As String, Optional parts As String = "")
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing, p = parts.Split(" "c)
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e)
                                                     Exec("UPDATE dues SET refundable = NULL WHERE eno = @p0", e)
                                                     If parts <> "" Then FinalisedDues(e, "Fifty 10004 -5002 -2501 5003 -2502 -1250")
                                                 End Sub)
        If parts <> "" Then
            CollectWithExcess(dues, "2951", excess, "2951 1476 " & parts, True,
                              Sub()
                                  For i = 0 To p.Length - 2 Step 2
                                      Dim sum = Val(p(i)) + Val(p(i + 1))
                                      SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", p(i), p(i + 1), Find(Of DataGridView)(dues, "dgschol").Rows.Cast(Of DataGridViewRow).First(Function(r) Val(r.Cells(10).Value) = sum).Index)
                                  Next
                              End Sub)
            Assert.Empty(CollectTests.Listed(enr))
            Assert.Equal("Paid 7", Scalar("SELECT CONCAT(GROUP_CONCAT(DISTINCT status), ' ', COUNT(*)) FROM dues WHERE eno = @p0", eno))
            Dim basis = Query("SELECT totalfee, paid FROM enosearch WHERE enrollmentno = @p0", eno).Rows(0)
            Assert.Equal(CInt(basis(0)), CInt(basis(1)))
            Return
        End If
        MiveZa.global1.DEFAULTRCCODE = "50"
        CollectWithExcess(dues, "11800", excess, "11800")
        Assert.Equal({owed, "5900"}, CollectTests.Listed(enr))
        CollectWithExcess(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single(), "5900", "1180", "1180 " & owed)
        Assert.Equal({"5900"}, CollectTests.Listed(enr))
    End Sub

    ''' <summary>Collect Dues' Add excess (Button3) of <paramref name="excess"/> on the row of the Fee+Tax <paramref name="row"/>
    ''' after (or, <paramref name="before"/>, before, with nothing ticked) what <paramref name="change"/> does, then the rows
    ''' of the Fee+Tax <paramref name="ticked"/> (the only rows ticked) collected.</summary>
    Private Shared Sub CollectWithExcess(dues As Form, row As String, excess As String, ticked As String, Optional before As Boolean = False, Optional change As Action = Nothing)
        Dim tick = Sub(rows As String)
                       For Each r As DataGridViewRow In Find(Of DataGridView)(dues, "dgschol").Rows
                           r.Cells(0).Value = rows.Split(" "c).Contains(CStr(r.Cells(10).Value))
                       Next
                   End Sub
        If Not before Then change?.Invoke()
        tick(row)
        Typed = Function(prompt) excess
        Find(Of Button)(dues, "Button3").PerformClick()
        Typed = Nothing
        tick("")
        If before Then change?.Invoke()
        tick(ticked)
        CollectTests.Collect(dues)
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

    ''' <summary>Both dues (at <paramref name="centre"/>, but the row of the Fee+Tax or mode <paramref name="kept"/>: a PDC, an
    ''' 11800 of club 3 in 40 days added beside them) collected (then, when told, an <paramref name="admin"/> fee added in
    ''' Collect Dues and left owed; the PDC added only then, as Add excess takes an admin fee on an empty screen alone),
    ''' then Replacement: Add excess (each of
    ''' <paramref name="excesses"/>) on the second's instrument (5900; after a "/", on the one of that Fee+Tax), and the rows
    ''' of the Fee+Tax <paramref name="ticked"/> replaced by one DD: those instruments are Replaced and those excesses Paid, no
    ''' others; Collect Dues lists what is owed (an excess of no club a row of its own), enosearch's paid is what
    ''' stands collected; what is owed then collected there (every row ticked) is Paid, the rows of the Fee+Tax the sum of each
    ''' pair of <paramref name="parts"/> (of the Favour <paramref name="alone"/> first; else two whose Fee+Tax add up to it,
    ''' ticked together, of two favours too) split in those DDs (or in the mode named before a pair, from there on; a pair's
    ''' second of parts joined by "+", in those) in turn, in the one screen (a no-club row split first in
    ''' parts that begin as the club row's), and enosearch's fee is what was paid; first, at centre 50, the rows of the Favour
    ''' or of the Fee+Tax <paramref name="alone"/> ticked alone: what they were collected for is Paid (a due whose parts are all
    ''' ticked, whole; every due of the Favour), no other no-club due (nor a look-alike of another favour),
    ''' <paramref name="left"/> listed (a due paid in part keeps its rest rounded: 181 of 1180 for 1000, so paid may end 1
    ''' over). With <paramref name="beside"/>, dues of those Fee+Tax (DD today, clubs 3, 4 …, of no club when marked "/") are
    ''' added after the first collection: the split Replacement keeps pays none of them. With
    ''' <paramref name="closed"/>, the row of those parts' sum (not of the Favour alone) is split in them first in a screen left
    ''' uncollected (Collect Dues opened again).</summary>
    <Theory>
    <InlineData("1180", "5900 1180", "7080", "", 18880)>
    <InlineData("", "11800 5900", "17700", "", 17700)>
    <InlineData("1180", "1180", "1180", "", 18880)>
    <InlineData("1180 590", "5900 1180", "7080", "590", 18880)>
    <InlineData("1180 590", "5900", "5900", "590 1180", 17700)>
    <InlineData("1180", "5900", "5900", "1180 1180", 17700, "1000", "", "Example Academy Pvt - Admission & Infrastructure Fee A/c", "1180")>
    <InlineData("1180 590", "5900", "5900", "590 1180", 17700, "", "1000 180")>
    <InlineData("590 1180", "5900", "5900", "590 1180", 17700, "", "1000 180", "1000", "181 590")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "1000 180 500 90")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "1000 180 500 90", "", "", "50")>
    <InlineData("1180", "5900", "5900", "1180 11800", 5900, "", "1000 180 6000 5800", "", "", "50", "11800")>
    <InlineData("1180", "5900", "5900", "1180 11800", 5900, "", "6000 5800 1000 180", "", "", "50", "11800")>
    <InlineData("1180/11800 590 354", "5900", "5900", "354 590 1180", 17700, "", "1000 180 500 90")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "1000 180 500 90", "1000 90", "181 500", "50")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "1000 180 500 90", "1000 180", "590", "50")>
    <InlineData("1180/11800 1175", "5900", "5900", "1175 1180", 17700, "", "1000 180 600 575", "1000 180", "1175", "50")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180 11800", 17700, "", "1000 770 PDC 6000 5800", "", "", "50", "PDC")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180 11800", 17700, "", "7000 5980 500 90", "", "", "50", "PDC")>
    <InlineData("", "5900", "3000 2900", "5900 11800", 5900, "", "3000 2900+5900", "3000 2900", "5900 5900", "50", "11800", "5900")>
    <InlineData("1180", "5900 1180", "3540 3540", "1180 7080", 18880, "", "3540 3540", "3540", "1180", "50", "", "7080 1180/")>
    <InlineData("4720", "5900", "5900", "4720 11800", 5900, "", "2000 2720 2000 9800", "", "", "50", "11800")>
    <InlineData("4720 590", "5900", "5900", "590 4720 11800", 5900, "", "2000 2720 2000 9800", "2000 2720 9800", "590", "50", "11800")>
    <InlineData("1180", "5900", "5900", "1180 11800", 5900, "", "1000 180 1000 180+10620", "", "", "50", "11800")>
    <InlineData("590", "5900", "5900", "590 1180", 17700, "1000", "1000 770")>
    <InlineData("590", "5900", "5900", "590 1180 11800", 17700, "1000", "1000 770 PDC 6000 5800", "", "", "HY", "PDC")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "500 90 500 680", "590", "1180", "50")>
    <InlineData("1180/11800 590", "5900", "5900", "590 1180", 17700, "", "500 90 500 680", "1180", "590", "50")>
    <InlineData("1180", "5900", "5900", "1180 1180", 17700, "1000", "1000 180", "FEE FL DBS", "1180", "50")>
    <InlineData("1180", "5900", "5900", "1180 1180", 17700, "1000", "1000 180", "FEE FL DBS", "1180", "50", "", "", "1000 180")>
    Public Sub ExcessCollectedByAReplacementIsPaid(excesses As String, ticked As String, amount As String, owed As String, paid As Integer,
                                                   Optional admin As String = "", Optional parts As String = "", Optional alone As String = "", Optional left As String = "",
                                                   Optional centre As String = "HY", Optional kept As String = "", Optional beside As String = "", Optional closed As String = "")
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim pdc = Sub(e As String, now As Boolean) Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) " &
                                                        "SELECT eno, feehead, amount, strate, DATE_ADD(duedate, INTERVAL 40 DAY), 'PDC', feecategory, favour, refundable, 3, splitid, 'Due' " &
                                                        "FROM dues WHERE eno = @p0 AND clubid = 1 AND @p1", e, now AndAlso kept = "PDC")
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) pdc(e, admin = ""))
        MiveZa.global1.DEFAULTRCCODE = centre
        For Each r As DataGridViewRow In Find(Of DataGridView)(dues, "dgschol").Rows
            r.Cells(0).Value = Not {CStr(r.Cells(10).Value), CStr(r.Cells(4).Value)}.Contains(kept)
        Next
        CollectTests.Collect(dues)
        Dim club = 2
        For Each b In beside.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            club += 1
            Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) VALUES " &
                 "(@p0, 'TF', @p1 / 1.18, 18, CURDATE(), 'DD', 'Course Fee', 'FEE FL DBS', 'No', IF(@p2, NULL, @p3), 0, 'Due')", eno, Val(b), b.EndsWith("/"), club)
        Next
        If admin <> "" Then
            Click(enr, "CollectDuesToolStripMenuItem")
            Typed = Function(prompt) admin
            Find(Of Button)(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single(), "Button3").PerformClick()
            Typed = Nothing
            pdc(eno, True)
        End If
        Click(enr, "ReplacementToolStripMenuItem")
        Dim f = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single()
        For Each excess In excesses.Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
            For Each r As DataGridViewRow In Find(Of DataGridView)(f, "dgschol").Rows
                r.Cells(0).Value = CStr(r.Cells(10).Value) = (excess & "/5900").Split("/"c)(1)
            Next
            Typed = Function(prompt) excess.Split("/"c)(0)
            Find(Of Button)(f, "Button1").PerformClick()
            Typed = Nothing
        Next
        PaymentScreensTests.ReplaceWithDd(f, DateTime.Today.ToString("yyyy-MM-dd"), amount, ticked)
        Assert.Equal(owed.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), CollectTests.Listed(enr))
        Assert.Equal(paid, CInt(Val(Scalar("SELECT paid FROM enosearch WHERE enrollmentno = @p0", eno))))
        If owed = "" Then Return
        dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
        Dim rows = Function() Find(Of DataGridView)(dues, "dgschol").Rows.Cast(Of DataGridViewRow)()
        Dim alones = alone.Split(" "c), made As New List(Of DataGridViewRow)
        Dim picked = Function(r As DataGridViewRow) CStr(r.Cells(2).Value) = alone OrElse alones.Contains(CStr(r.Cells(10).Value)) OrElse made.Contains(r)
        Dim pair = parts.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), todo = pair.ToList(), mode = "DD"
        If closed <> "" Then
            Dim c = closed.Split(" "c)
            SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", c(0), c(1), rows().First(Function(r) Val(r.Cells(10).Value) = Val(c(0)) + Val(c(1)) AndAlso CStr(r.Cells(2).Value) <> alone).Index)
            Click(enr, "CollectDuesToolStripMenuItem")
            dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
        End If
        Do While todo.Count > 1
            If Val(todo(0)) = 0 Then mode = todo(0) : todo.RemoveAt(0)
            Dim sum = Val(todo(0)) + todo(1).Split("+"c).Sum(Function(v) Val(v))
            Dim row = rows().OrderBy(Function(r) CStr(r.Cells(2).Value) <> alone).FirstOrDefault(Function(r) Val(r.Cells(10).Value) = sum)
            If row Is Nothing Then
                row = rows().First(Function(r) rows().Any(Function(o) o IsNot r AndAlso Val(o.Cells(10).Value) + Val(r.Cells(10).Value) = sum))
                rows().First(Function(o) o IsNot row AndAlso Val(o.Cells(10).Value) + Val(row.Cells(10).Value) = sum).Cells(0).Value = True
            End If
            SplitSecondDue(Of MiveZa.collectdues1)(dues, mode, todo(0), todo(1), row.Index)
            If alones.Contains(CStr(sum)) Then made.AddRange(rows().Skip(rows().Count() - 1 - todo(1).Split("+"c).Length))
            todo.RemoveRange(0, 2)
        Loop
        If alone <> "" Then
            MiveZa.global1.DEFAULTRCCODE = "50"
            For Each r In rows()
                r.Cells(0).Value = picked(r)
            Next
            CollectTests.Collect(dues)
            Assert.Equal(left.Split(" "c), CollectTests.Listed(enr))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM dues WHERE eno = @p0 AND favour = @p1 AND IFNULL(status, '') <> 'Paid'", eno, alone)))
            For i = 0 To pair.Length - 2 Step 2
                If alones.Contains(pair(i)) AndAlso alones.Contains(pair(i + 1)) OrElse alones.Contains(CStr(Val(pair(i)) + Val(pair(i + 1)))) Then Assert.Equal("Paid", Scalar("SELECT MAX(status) FROM dues WHERE eno = @p0 AND amount * (100 + strate) = @p1 * 100", eno, Val(pair(i)) + Val(pair(i + 1))))
            Next
            dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
            Assert.DoesNotContain(rows(), Function(r) picked(r))
        End If
        CollectWhatIsLeft(enr, eno, If(alone = "", 0, 1))
    End Sub

    ''' <summary>At centre 50 with the first due's club 3 and the second's 1: the first collected, the second split (2900 +
    ''' 3000) and the 2900 part collected (club 3, as parts are numbered after the highest club listed), then the first's DD
    ''' replaced: the part stays collected.</summary>
    <Fact>
    Public Sub SplitPartOfAReplacedInstrumentsClubStaysCollected()
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim dues = CollectTests.OpenCollectDues(eno, enr, Sub(e) Exec("UPDATE dues SET clubid = IF(clubid = 1, 3, 1) WHERE eno = @p0", e))
        MiveZa.global1.DEFAULTRCCODE = "50"
        Find(Of DataGridView)(dues, "dgschol").Item(0, 0).Value = True
        CollectTests.Collect(dues)
        Click(enr, "CollectDuesToolStripMenuItem")
        dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
        SplitSecondDue(Of MiveZa.collectdues1)(dues, "DD", "2900", "3000", 0)
        For Each r As DataGridViewRow In Find(Of DataGridView)(dues, "dgschol").Rows
            r.Cells(0).Value = CStr(r.Cells(10).Value) = "2900"
        Next
        CollectTests.Collect(dues)
        Click(enr, "ReplacementToolStripMenuItem")
        PaymentScreensTests.ReplaceWithDd(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single(), DateTime.Today.ToString("yyyy-MM-dd"), "11800", "11800")
        Assert.Equal({"3000"}, CollectTests.Listed(enr))
        Assert.Equal(14700, CInt(Val(Scalar("SELECT paid FROM enosearch WHERE enrollmentno = @p0", eno))))
    End Sub

End Class

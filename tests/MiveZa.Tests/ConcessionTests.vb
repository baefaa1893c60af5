''' <summary>
''' A fee-plan transfer with a concession, from Home: the concession is collected
''' with the instalment it reduces (its head, of the same plan), so no instrument is negative.
''' </summary>
Public Class ConcessionTests

    ''' <summary>Finalise > Transfer of the approved transfer to HY1001FP1 with Merit 10 % on Course Fee, as transfer4 saves
    ''' it (Books first on day 0) and as transfer7 consolidates it beside the old plan's Course Fee (stage C), on two TF
    ''' lines of day 0 (either first) beside the plan's own TF Merit (no rate), on two equal TF lines of day 0 (Merit
    ''' 10 %, Full 100 % or 60 % taken of each), on TF lines a rupee apart (60 %, either first, or Merit 10 %), on two TF
    ''' lines given a typed 9000 each, or 4000 each on lines far apart (kept as the rate), on two TF lines given a
    ''' second percentage (60 % or Merit 10 %, taken of what the first left, or Merit 10 % taken of the whole line after a
    ''' typed 10 %, as feecalc2 works it out), on TF 15000 / 15001 given 60 % each beside the plan's own Merit 10 %
    ''' (and a PDC line), on TF 15002 / 15003 given 50 % each (7501, and 7501.5 that feecalc2 rounds to even, 7502)
    ''' beside the same, and beside the empty line feecalc2 adds before "Invalid amount ..." (no
    ''' amount, listed at 0): transfer8 lists each instalment net of the concessions made from
    ''' it (in any order of a day's), transfer9's collection stores those amounts and no negative payment, and the
    ''' instalments and concessions all end Paid.</summary>
    <Theory>
    <InlineData("(@p0, NULL, 'BK', 2000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'CF', -4000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'CF', -3500, '90', 'PDC', 'New', 'P')", "2360 37170 42480")>
    <InlineData("(@p0, NULL, 'CF', 40000, '0', 'DD', 'Old', 'C'), (@p0, NULL, 'BK', 2000, '0', 'DD', 'Upgrade', 'C'), (@p0, NULL, 'CF', 30000, '0', 'DD', 'Upgrade', 'C'), (@p0, ' - Merit', 'CF', -3000, '0', 'DD', 'Upgrade', 'C')", "2360 31860 47200")>
    <InlineData("(@p0, NULL, 'TF', 2000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 30000, '0', 'DD', 'New', 'P'), (@p0, 'Merit', 'TF', -3000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -200, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -3000, '0', 'DD', 'New', 'P')", "2124 28320 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 30000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 2000, '0', 'DD', 'New', 'P'), (@p0, 'Merit', 'TF', -3000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -3000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -200, '0', 'DD', 'New', 'P')", "2124 28320 41300 47200")>
    <InlineData("(@p0, NULL, 'BK', 2000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'BK', -2000, '0', 'DD', 'New', 'P')", "0 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P')", "15930 15930 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Full', 'TF', -15000, '0', 'DD', 'New', 'P'), (@p0, ' - Full', 'TF', -15000, '0', 'DD', 'New', 'P')", "0 0 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P')", "7080 7080 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15001, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9001, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P')", "7080 7080 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15001, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P')", "15930 15931 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 16000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Fixed', 'TF', -9000, '0', 'DD', 'New', 'P'), (@p0, ' - Fixed', 'TF', -9000, '0', 'DD', 'New', 'P')", "7080 8260 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 16000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9600, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -3840, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -3600, '0', 'DD', 'New', 'P')", "2832 3021 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 2000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 30000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -200, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -3000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -180, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -2700, '0', 'DD', 'New', 'P')", "1912 28674 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', NULL, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P')", "0 15930 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15001, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9001, '0', 'DD', 'New', 'P')", "7080 7080 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 30000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 10000, '0', 'DD', 'New', 'P'), (@p0, ' - Fixed', 'TF', -4000, '0', 'DD', 'New', 'P'), (@p0, ' - Fixed', 'TF', -4000, '0', 'DD', 'New', 'P')", "7080 30680 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 2000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 30000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -200, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -3000, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -200, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -3000, '0', 'DD', 'New', 'P')", "1888 28320 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15000, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15001, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 20000, '90', 'PDC', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9000, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -9001, '0', 'DD', 'New', 'P'), (@p0, ' - Sixty', 'TF', -12000, '90', 'PDC', 'New', 'P')", "5310 7080 9440 41300 47200")>
    <InlineData("(@p0, NULL, 'TF', 15002, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 15003, '0', 'DD', 'New', 'P'), (@p0, ' - Merit', 'TF', -1500, '0', 'DD', 'New', 'P'), (@p0, NULL, 'TF', 20000, '90', 'PDC', 'New', 'P'), (@p0, ' - Fifty', 'TF', -7501, '0', 'DD', 'New', 'P'), (@p0, ' - Fifty', 'TF', -7502, '0', 'DD', 'New', 'P'), (@p0, ' - Fifty', 'TF', -10000, '90', 'PDC', 'New', 'P')", "7081 8851 11800 41300 47200")>
    Public Sub TransferCollectsEachInstalmentNetOfItsConcession(rows As String, owed As String)
        Dim eno As String = Nothing
        Dim enr = TransferTests.EditEnrolment(eno)
        Exec("INSERT INTO pfdues (eno, scholtype, feehead, amount, insdate, mode, tobe, stage) VALUES " & rows, eno)
        Exec("UPDATE pfdues SET strate = 18, feecategory = 'Course Fee', favour = 'FL', scholper = CASE scholtype WHEN ' - Merit' THEN '10' WHEN ' - Full' THEN '100' WHEN ' - Sixty' THEN '60' WHEN ' - Fifty' THEN '50' WHEN ' - Fixed' THEN -amount END WHERE eno = @p0", eno)
        TransferTests.ApprovedTransfer(eno)
        Click(enr, "TransferToolStripMenuItem1")
        Dim t8 = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.transfer8)().Single()
        Assert.Equal(owed.Split(" "c), Find(Of DataGridView)(t8, "dgschol").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(10).Value)).OrderBy(Function(a) CInt(a)))
        TransferTests.CollectTransfer(t8, "55020")
        Assert.Equal(owed.Split(" "c), Query("SELECT CAST(amount AS SIGNED) FROM payments WHERE eno = @p0 ORDER BY amount", eno).Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()))
        Assert.Equal("Paid", Scalar("SELECT GROUP_CONCAT(DISTINCT status) FROM dues WHERE eno = @p0 AND amount IS NOT NULL", eno))
    End Sub

End Class

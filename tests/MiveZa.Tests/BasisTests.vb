''' <summary>
''' The enrolment exports' fee and paid on enosearch's basis (with tax, as the screens round it; no
''' cancelled dues, no replaced or cancelled instruments), and Fee Plans' end date.
''' </summary>
Public Class BasisTests

    ''' <summary>Collect Dues of a club of 10015 and 10035 at 5 % (as merged: 21052 with tax, its half rupee rounded once, to
    ''' even) and 5000 at 18 %, the 5900 replaced by a DD, then that due and DD cancelled, or the club's two dues and its DD
    ''' (Admin > Cancel Dues approves; the amount the request cancels is what the fee fell by: 21052, not 21053); of
    ''' 10000 at 12 % merged with <paramref name="second"/> at 18 % (16800, then the 300 asked next; of 5025, 16828, then
    ''' the 301 left, its tax of 2104.5 rounded to even; or the merge left and Collect Dues reopened: 17100); of 10000 at
    ''' 5 % and 5000 at 18 % of one date merged (at the first club's 5 %: 15750, then 650); of 10000 at 18 % and 5000 at
    ''' 0 % (16800), or two of 1025 at 18 % (2418), with no club; or of both dues, then two admin
    ''' fees of 1025 (no club) collected apart; or of both dues beside a due with no amount in a club of its own (as
    ''' feecalc2 leaves one; listed at 0, it is left Due): nothing is left owed, export, MIS and enosearch agree, and Dues and Payments'
    ''' grand total (cancelled dues too).</summary>
    <Theory>
    <InlineData("cancel", 21052, "26,952")>
    <InlineData("cancelclub", 5900, "26,952")>
    <InlineData("rates", 17100, "17,100")>
    <InlineData("rates", 17129, "17,129", 5025)>
    <InlineData("reopen", 17100, "17,100")>
    <InlineData("order", 16400, "16,400")>
    <InlineData("noclub", 16800, "16,800")>
    <InlineData("admins", 2418, "2,418")>
    <InlineData("admin", 20118, "20,118")>
    <InlineData("empty", 17700, "17,700")>
    Public Sub EnrolmentExportAndMisShowAPaidEnrolmentsFeeAsPaid(path As String, fee As Decimal, total As String, Optional second As Integer = 5000)
        Dim eno = "", enr As MiveZa.enrscr1 = Nothing
        Dim merge = {"rates", "reopen", "order"}.Contains(path)
        Dim merged = Sub(e As String)
                         If path = "rates" OrElse path = "reopen" Then Exec("UPDATE dues SET strate = IF(clubid = 1, 12, strate), amount = IF(clubid = 1, amount, @p1) WHERE eno = @p0", e, second)
                         If path = "order" Then Exec("UPDATE dues SET strate = IF(clubid = 1, 5, 18), duedate = CURDATE() WHERE eno = @p0", e)
                         If path = "noclub" OrElse path = "admins" Then Exec("UPDATE dues SET amount = IF(@p1, 1025, amount), strate = IF(@p1 OR clubid = 1, 18, 0), clubid = NULL WHERE eno = @p0", e, path = "admins")
                         If path = "empty" Then Exec("INSERT INTO dues (eno, feehead, duedate, mode, feecategory, favour, clubid, status) " &
                                                     "SELECT eno, feehead, duedate, mode, feecategory, favour, 3, 'Due' FROM dues WHERE eno = @p0 AND clubid = 1", e)
                         If Not path.StartsWith("cancel") Then Return
                         Exec("UPDATE dues SET amount = 10015, strate = 5 WHERE eno = @p0 AND clubid = 1", e)
                         Exec("INSERT INTO dues (eno, amount, strate, duedate, mode, clubid, status) " &
                              "SELECT eno, 10035, 5, duedate, mode, 1, 'Due' FROM dues WHERE eno = @p0 AND clubid = 1", e)
                     End Sub
        Dim dues = CollectTests.OpenCollectDues(eno, enr, merged)
        Dim grid = Find(Of DataGridView)(dues, "dgschol")
        If merge Then grid.Item(0, 0).Value = True : grid.Item(0, 1).Value = True : Find(Of Button)(dues, "Button6").PerformClick()
        If path <> "reopen" Then CollectTests.Collect(dues)
        For Each excess In If(path = "admin", {"1025", "1025"}, If(merge, {""}, New String() {}))
            Click(enr, "CollectDuesToolStripMenuItem")
            dues = Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.Collectdues)().Single()
            Typed = Function(prompt) excess
            If excess <> "" Then Find(Of Button)(dues, "Button3").PerformClick()
            Typed = Nothing
            CollectTests.Collect(dues)
        Next
        Assert.Equal(If(path = "empty", {"0"}, New String() {}), CollectTests.Listed(enr))
        Click(enr, "DuesAndPaymentsToolStripMenuItem")
        Assert.Equal(total, Find(Of DataGridView)(Pane("SplitContainer2", False), "dgschol1").Rows.Cast(Of DataGridViewRow).
                     Single(Function(r) "Grand Total".Equals(r.Cells(0).Value)).Cells(1).Value.ToString())
        If path.StartsWith("cancel") Then
            Click(enr, "ReplacementToolStripMenuItem")
            PaymentScreensTests.ReplaceWithDd(Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.replacement).Single(), DateTime.Today.ToString("yyyy-MM-dd"))
            Click(enr, "ManualToolStripMenuItem")
            Dim tick = Sub(f As Form, column As Integer, value As String) Find(Of DataGridView)(f, "dgschol1").Rows.Cast(Of DataGridViewRow).
                           Single(Function(r) CStr(r.Cells(column).Value) = value).Cells(0).Value = True
            Dim pays = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.canceldues1).Single()
            For Each cancelled In If(path = "cancel", {"5000"}, {"10015", "10035"})
                tick(Pane("SplitContainer2", False).Controls.OfType(Of MiveZa.canceldues).Single(), 4, cancelled)
            Next
            tick(pays, 4, If(path = "cancel", "303030", "610100"))
            Find(Of ComboBox)(pays, "cmbreason").SelectedIndex = 1
            Answer = "Yes"
            Find(Of Button)(pays, "Button2").PerformClick()
            Answer = "OK"
            Dim requests = Find(Of DataGridView)(OpenItem("CancelDuesToolStripMenuItem"), "dgadmin")
            Dim remark = AnswerInputBoxAsking("Enter Remark", "ok")
            Dim row = requests.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(4).Value) = eno).Index
            GetType(MiveZa.Admin).GetMethod("dgadmin_CellContentClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(requests.FindForm(), {requests, New DataGridViewCellEventArgs(0, row)})
            remark.Stop()
            Assert.Contains(If(path = "cancel", 1, 2) & " dues and 1 payments cancelled for " & eno, Messages)
            Assert.Equal(CDec(total) - fee, CDec(Scalar("SELECT cancelamount FROM enosearch WHERE enrollmentno = @p0", eno)))
        End If
        Dim export = OpenItem("ExportEnrolmentDataToolStripMenuItem")
        Find(Of RadioButton)(export, "rbedate").Checked = True
        ExportsAndMastersTests.Clear("CorFinEnrollmentDat.xlsx")
        ExportsAndMastersTests.Go(export, "B_proceed")
        Dim exported = ExportsAndMastersTests.Row(ExportsAndMastersTests.Sheet("CorFinEnrollmentDat.xlsx"), "eno", eno)
        OpenItem("FinanceToolStripMenuItem2", newHome:=True)
        Try
            Click(Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.MISF).Single(), "EnrollmentDataToolStripMenuItem")
            ExportsAndMastersTests.Clear("EnrData.xlsx")
            ExportsAndMastersTests.Go(Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.MISF1).Single(), "Button1")
        Finally
            OpenedHome.Close()
        End Try
        Dim mis = ExportsAndMastersTests.Row(ExportsAndMastersTests.Sheet("EnrData.xlsx"), "eno", eno)
        Dim basis = Query("SELECT totalfee, paid FROM enosearch WHERE enrollmentno = @p0", eno).Rows(0)
        For Each r As Object In New Object() {exported, mis, basis}
            Assert.Equal({fee, fee}, {CDec(r("totalfee")), CDec(r("paid"))})
        Next
    End Sub

    <Fact>
    Public Sub FeePlansShowTheEndDateAndDropAnEndedPlan()
        SignIn()
        Dim code = Unique("FPB")
        Exec("INSERT INTO feeplans (feeplancode, centre, program, feeplanname, validfrom, validto) VALUES " &
             "(@p0, 'HY', '1001', 'Ended', '2024-04-01', '2025-03-31'), (@p1, 'HY', '1001', 'Current', '2025-04-01', '2099-12-31')", code & "E", code & "C")
        Dim f = OpenItem("FeePlansToolStripMenuItem")
        Find(Of TextBox)(f, "t_feeplan").Text = code
        Dim shown = Function(validity As String)
                        Find(Of TextBox)(f, "t_validity").Text = validity
                        Find(Of Button)(f, "b_search").PerformClick()
                        Return Find(Of DataGridView)(f, "DataGridView1").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
                            Select(Function(r) r.Cells("FeePlanCode").Value & " " & r.Cells("ValidTill").Value).ToArray()
                    End Function
        Assert.Equal({code & "C 31-12-2099", code & "E 31-03-2025"}, shown(""))
        Assert.Equal({code & "C 31-12-2099"}, shown(DateTime.Today.ToString("ddMMyyyy")))
    End Sub

End Class

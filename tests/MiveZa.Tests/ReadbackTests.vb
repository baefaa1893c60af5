''' <summary>
''' Screens that read a procedure's rows by position or by count, each opened from Home as a user opens it: the
''' pending form's error flags, the SMS recipient count, Admin's name changes and the enrolment's
''' payments pane.
''' </summary>
Public Class ReadbackTests

    <Fact>
    Public Sub FormPendingForItsRegistrationDetailsWaitsForTheCorrection()
        Ui.SignIn()
        Dim regno = NewRegistration("S", "F", "Nisha Rao")
        Dim answer = AnswerInputBox("Confirm Academic Year", "YES")
        Try
            Dim scr = EnterRegistration(regno)
            Find(Of ComboBox)(scr, "cmbprog").Text = "1001"
            Ui.Pump()
            ' Button2 opens the pending form (escrren3) in the second pane of SplitContainer2.
            Find(Of Button)(scr, "Button2").PerformClick()
            Ui.Pump()
            Dim form = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.escrren3)().Single()
            Find(Of ComboBox)(form, "cmbreason").SelectedItem = "Registration details incorrect"
            Find(Of TextBox)(form, "treason").Text = "Name misspelt"
            Find(Of TextBox)(form, "t_ndds").Text = "1"
            Find(Of TextBox)(form, "t_vdds").Text = "20000"
            ' The pending form's academic year is copied from the registration screen so that both
            ' name the same year.
            Find(Of ComboBox)(form, "cmbay").Text = Find(Of ComboBox)(scr, "cmbay").Text
            Find(Of Button)(form, "Button1").PerformClick()
            Ui.Pump()
            Dim b3 = Find(Of Button)(scr, "Button3")
            ' Submitting the form with "Registration details incorrect" leaves the registration's
            ' Button3 disabled until the error is corrected.
            Assert.EndsWith("Waiting for Error correction.", b3.Text)
            Assert.False(b3.Enabled)
        Finally
            answer.Stop()
            DefaultForm("Home").Close()
        End Try
    End Sub

    <Fact>
    Public Sub PromotionalSmsWithNoRecipientsQueuesNothing()
        Ui.SignIn()
        ' A login that is allowed to send promotional SMS.
        MiveZa.global1.DEFAULTUSER = "13087"
        Dim home = DefaultHome()
        home.Show()
        Ui.Pump()
        Dim item = MenuItem(home.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, "PromotionalToolStripMenuItem")
        ' The menu item and its parent are enabled by hand, so the click reaches the handler
        ' whatever the sign-in set.
        item.Enabled = True
        item.OwnerItem.Enabled = True
        item.PerformClick()
        Ui.Pump()
        ' Ticks make the message text unique, so the queue count below only sees this run's rows.
        Dim text = "Nobody here " & DateTime.Now.Ticks
        Try
            Dim f = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.SMS)().Single()
            Find(Of RadioButton)(f, "rbpr").Checked = True
            Find(Of RadioButton)(f, "rbreg").Checked = True
            ' A fresh unique code that matches no registration, so the recipient list comes out
            ' empty.
            Find(Of TextBox)(f, "ttc").Text = Unique("NO")
            ' The schedule must be typed as ddMMyyyy HH:mm.
            Find(Of TextBox)(f, "tsched").Text = DateTime.Now.AddHours(2).ToString("ddMMyyyy HH:mm")
            Find(Of RichTextBox)(f, "rtmsg").Text = text
            Find(Of Button)(f, "Bproceed").PerformClick()
            Ui.Pump()
        Finally
            home.Close()
        End Try
        ' Exactly one dialog, and nothing queued.
        Assert.Equal({"No Data found"}, Ui.Messages)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM smsqueue WHERE message = @p0", text))
    End Sub

    <Fact>
    Public Sub PromotionalSmsRefusesALoginThatOnlyContainsAnAllowedNumber()
        Ui.SignIn()
        ' The login contains 13087 but is not equal to it, and is refused.
        MiveZa.global1.DEFAULTUSER = "113087-Clerk"
        Dim home = DefaultHome()
        home.Show()
        Ui.Pump()
        Dim item = MenuItem(home.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, "PromotionalToolStripMenuItem")
        item.Enabled = True
        item.OwnerItem.Enabled = True
        item.PerformClick()
        Ui.Pump()
        home.Close()
        Assert.Equal({"Sorry! You are not authorised"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub NameChangeListsEachRequestUnderItsHeaders()
        Ui.SignIn()
        Dim regno = Unique("RBN")
        Exec("INSERT INTO namechange (centre, ruser, regno, oname1, nname1, ron, status) VALUES ('HY', '10007', @p0, 'Anu', 'Anna', '2026-03-04', 'PENDING')", regno)
        Dim admin = OpenItem("NameChangeToolStripMenuItem")
        Try
            Dim grid = Find(Of DataGridView)(admin, "dgadmin")
            ' The row is picked by the registration number in column 2, since other name-change
            ' rows may also be listed.
            Dim row = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(2).Value) = regno)
            ' Each of the first ten columns is paired as header=value. The unset middle and last
            ' names read as empty, and the request date shows as dd-MM-yyyy.
            Dim shown = Enumerable.Range(0, 10).Select(Function(i) grid.Columns(i).HeaderText & "=" & CStr(row.Cells(i).Value))
            Assert.Equal({"Centre=HY", "Request_by=10007", "Registration_number=" & regno, "First_Name=Anu", "First_Name_new=Anna",
                          "Middle_Name=", "Middle_Name_new=", "Last_Name=", "Last_Name_new=", "Request_Date=04-03-2026"}, shown)
        Finally
            OpenedHome.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PaymentsPaneOfAnEnrolmentWithoutPaymentsListsNone()
        Ui.SignIn()
        Dim eno = EnrolWithDues("RB")
        Try
            Click(EditEnrolment(eno), "DuesAndPaymentsToolStripMenuItem")
            Dim pays = Pane("SplitContainer2", True).Controls.OfType(Of MiveZa.Insids)().Single()
            ' The placeholder new row is skipped, so an enrolment with no payments gives no rows
            ' and the label counts 0.
            Assert.Empty(Find(Of DataGridView)(pays, "dgschol1").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow))
            Assert.Equal("Total rows 0", Find(Of Label)(pays, "lstat1").Text)
        Finally
            OpenedHome.Close()
        End Try
    End Sub

End Class

' Drives registration jobs through Home's menu items, then checks the screens' controls and the
' database rows behind them. Each test inserts its own rows with unique numbers. It reaches a
' screen either through Open (a menu click, then the control Home hosts in Panel7) or through the
' form the menu shows. It sets controls by name and fires buttons, or calls private handlers
' through Invoke. Prompts are answered in advance by AnswerInputBox objects, which are stopped in
' Finally, and Home is closed there so no screen stays open for the next test.
Imports System.Reflection
Imports EnrolmentMenus = MiveZa.Tests.EnrolmentMenusTests

''' <summary>
''' Jobs that had no test: registration (RegNrlT and its look-ups), the registration search,
''' the instrument-return follow-up, each opened from Home as login shows it.
''' </summary>
Public Class RegistrationMenusTests

    ''' <summary>The screen Home's menu item places in its Panel7.</summary>
    Private Shared Function Open(home As Form, item As String) As Control
        ' The click has to come first, because Panel7's first child exists only after the menu
        ' item has placed its screen there; an empty panel makes Controls(0) throw.
        Click(home, item)
        Return Find(Of Panel)(home, "Panel7").Controls(0)
    End Function

    Private Shared Sub Invoke(f As Control, handler As String)
        ' Handlers wired to focus events do not run when a test sets Text, so the private instance
        ' method is found by name and called with the control as sender and EventArgs.Empty; a
        ' misspelt name makes GetMethod return Nothing and the call throw.
        f.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f, EventArgs.Empty})
        Ui.Pump(100)
    End Sub

    ''' <summary>Registration > Search: the records found for a mobile are browsed one by one, and no further than the last.</summary>
    <Fact>
    Public Sub RegistrationSearchBrowsesTheRecordsFound()
        Dim home = EnrolmentMenus.OpenHome()
        ' Both records share this one mobile, so a search on it finds exactly these two.
        Dim mobile = "6" & UniqueDigits().Substring(4)
        Dim regnos As New List(Of String)
        For Each name In {"Anil Kumar", "Sunil Kumar"}
            ' "0426" plus the first 15 of the 17 timestamp digits (month, day, hour, minute,
            ' second and five fraction digits) gives a 19-character regno, and sid reuses its last
            ' 11 characters after an "S".
            Dim regno = "0426" & DateTime.Now.ToString("MMddHHmmssfffffff").Substring(0, 15)
            Exec("INSERT INTO registration (regno, sid, candidatename, fathername, candidatemobile, regcentre, regdate) VALUES (@p0, @p1, @p2, 'Ravi', @p3, 'HY', NOW())",
                 regno, "S" & regno.Substring(8), name, mobile)
            regnos.Add(regno)
            ' The short sleep lets the clock move on, so the second regno differs from the first.
            Threading.Thread.Sleep(2)
        Next
        Try
            Dim f = Open(home, "SearchToolStripMenuItem")
            Find(Of TextBox)(f, "t_search").Text = mobile
            Find(Of Button)(f, "B_proceed").PerformClick()
            ' Ltotal counts exactly the two inserted rows, which holds only because the mobile is
            ' new.
            Assert.Equal("Found records 2", Find(Of Control)(f, "Ltotal").Text)
            Dim first = Find(Of Control)(f, "lregno").Text
            Find(Of Button)(f, "B_next").PerformClick()
            Assert.Equal("Current Record 2", Find(Of Control)(f, "Lcurrent").Text)
            ' The search order is not fixed, so both sides are sorted before the two regnos shown
            ' are compared with the two inserted.
            Assert.Equal(regnos.OrderBy(Function(r) r), {first, Find(Of Control)(f, "lregno").Text}.OrderBy(Function(r) r))
            ' A second Next while on the last of two records must be refused with a message
            ' instead of moving on.
            Find(Of Button)(f, "B_next").PerformClick()
            Assert.Contains("Not possible", Messages)
            ' Previous from record 2 returns to the record shown first.
            Find(Of Button)(f, "B_previous").PerformClick()
            Assert.Equal(first, Find(Of Control)(f, "lregno").Text)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Followups > Instrument Return: a remark is added to the returned instrument shown, then its follow-up is stopped.</summary>
    <Fact>
    Public Sub InstrumentFollowUpTakesARemarkAndIsStopped()
        Dim home = EnrolmentMenus.OpenHome()
        Dim centre = "R" & UniqueDigits().Substring(4)
        ' The payment below carries the same centre, which is kept in global1.CENTRES for the
        ' screens opened afterwards.
        MiveZa.global1.CENTRES = centre
        Dim eno = "F" & UniqueDigits()
        Exec("INSERT INTO payments (insid, eno, mode, insno, dated, bank, amount, centre, category, status, statusdate, returnreason) " &
             "VALUES (@p0, @p1, 'PDC', '881122', CURDATE(), 'HDFC Bank', 15000, @p2, 'Course Fee', 'Returned', NOW(), 'Signature differs')", "I" & eno, eno, centre)
        ' Answers are queued before the clicks that raise the prompts, and each prompt title is
        ' matched exactly as spelled.
        Dim remark = AnswerInputBox("Followup Reamrk", "Parent will pay by DD")
        Dim mode = AnswerInputBox("Followup Mode", "Phone")
        Try
            Click(home, "InstrumentReturnToolStripMenuItem")
            ' The list screen is reached through its B_proceed button, found anywhere under the
            ' shell whatever container holds it.
            Dim list = Shell().Controls.Find("B_proceed", True)(0).FindForm()
            ' Both dates are today, the day CURDATE() gave the inserted payment.
            Find(Of TextBox)(list, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
            Find(Of TextBox)(list, "t_date2").Text = DateTime.Today.ToString("ddMMyyyy")
            Find(Of Button)(list, "B_proceed").PerformClick()
            Ui.Pump()
            ' retfollow1 may be a top-level form or hosted in the shell (found through its
            ' Button3), so both sources are merged and the latest one is taken.
            Dim f = Application.OpenForms.Cast(Of Form)().Concat(Shell().Controls.Find("Button3", True).Select(Function(c) c.FindForm())).OfType(Of MiveZa.retfollow1)().Last()
            Assert.Equal("I" & eno, Find(Of Control)(f, "lstat").Text)
            Find(Of Button)(f, "Button1").PerformClick()
            Find(Of Button)(f, "Button3").PerformClick()
            Dim rows = Query("SELECT fmode, fremark FROM insfollowup WHERE instrumentid = @p0 ORDER BY id", "I" & eno)
            ' Button1 writes the mode and remark answered above as the first row and Button3
            ' writes the second; ordering by id keeps them in click order.
            Assert.Equal({"Phone Parent will pay by DD", "D NF by 10001"}, rows.Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString() & " " & r(1).ToString()))
        Finally
            ' Stopped here so that unused answers cannot reply to prompts in later tests.
            remark.Stop()
            mode.Stop()
            home.Close()
        End Try
    End Sub

    ''' <summary>Registration > New, fresh student: the pre-registration OTP gives the preferred contacts, and the school searched for its id.</summary>
    <Fact>
    Public Sub FreshProfileTakesTheContactsOfItsOtpAndTheIdOfTheSchoolFound()
        Dim home = EnrolmentMenus.OpenHome()
        Dim otp = "O" & UniqueDigits()
        Exec("INSERT INTO preotp (otp, prefmobile, prefmail) VALUES (@p0, '9000011122', 'otp.parent@example.com')", otp)
        Dim school = "Lakeview High " & UniqueDigits()
        Exec("INSERT INTO schools (schoolname, city, pin) VALUES (@p0, 'Warangal', '506001')", school)
        Try
            Dim f = Open(home, "NewToolStripMenuItem")
            Find(Of RadioButton)(f, "optFresh").Checked = True
            Find(Of Button)(f, "btnGo").PerformClick()
            Find(Of RadioButton)(f, "optPreOTP").Checked = True
            Find(Of TextBox)(f, "txtPreOTP").Text = otp
            ' Runs the OTP lookup that fills the preferred mobile and mail from the preotp row.
            Invoke(f, "txtPreOTP_LostFocus")
            Assert.Equal("9000011122", Find(Of TextBox)(f, "txtPrefMob").Text)
            Assert.Equal("otp.parent@example.com", Find(Of TextBox)(f, "txtPrefMail").Text)
            Find(Of TextBox)(f, "txtSchName").Text = school
            Find(Of Button)(f, "btnFetchSchool").PerformClick()
            ' The id is read back from the table, because the insert above does not give one.
            Assert.Equal(Scalar("SELECT schoolid FROM schools WHERE schoolname = @p0", school), Find(Of TextBox)(f, "txtSchID").Text)
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Registration > New: the test date is checked against the class of the programme before a RegID can be made.</summary>
    <Fact>
    Public Sub TestDateAllowsARegIdOnlyForTheClassOfItsProgramme()
        Dim home = EnrolmentMenus.OpenHome()
        Dim td = Schedule(8)
        Try
            Dim f = Open(home, "NewToolStripMenuItem")
            Find(Of TextBox)(f, "txtPrg").Text = "9001"
            Find(Of TextBox)(f, "txtTC").Text = "901"
            Find(Of TextBox)(f, "txtTD").Text = td.ToString("ddMMyyyy")
            Find(Of TextBox)(f, "txtCls").Text = "9"
            ' The eligibility check runs on the test date's lost focus, so it has to be run again
            ' after the class changes.
            Invoke(f, "txtTD_LostFocus")
            ' Class 9 against programme 9001 and test centre 901 must give this message, with the
            ' spacing the screen writes, and must leave btnRID disabled.
            Assert.Contains("EC-2: Student is not   Eligible", Messages)
            Assert.False(Find(Of Button)(f, "btnRID").Enabled)
            Find(Of TextBox)(f, "txtCls").Text = "10"
            Invoke(f, "txtTD_LostFocus")
            ' The messages are joined into the failure text to show why btnRID stayed off.
            Assert.True(Find(Of Button)(f, "btnRID").Enabled, String.Join(" | ", Messages))
        Finally
            home.Close()
        End Try
    End Sub

    ''' <summary>Registration > New by e-mail: the students of the mail are listed, and the one ticked is loaded into the registration.</summary>
    <Fact>
    Public Sub StudentOfAnEmailIsPickedAndLoadedIntoTheRegistration()
        Dim home = EnrolmentMenus.OpenHome()
        Dim mail = "kavya" & UniqueDigits() & "@example.com"
        Dim sid = "EMS" & UniqueDigits()
        Exec("INSERT INTO students (sid, firstname, ffirstname, prefmail, prefmobile, dateofbirth) VALUES (@p0, 'Kavya', 'Mohan', @p1, '9000033344', '2011-03-04')", sid, mail)
        Try
            Dim f = Open(home, "NewToolStripMenuItem")
            Find(Of RadioButton)(f, "optEMail").Checked = True
            Find(Of TextBox)(f, "txtStatus").Text = mail
            Find(Of Button)(f, "btnGo").PerformClick()
            Ui.Pump()
            ' Single fails if no pick form, or more than one, is open.
            Dim pick = Application.OpenForms.OfType(Of MiveZa.RegNrlT_EMail)().Single()
            Dim grid = Find(Of DataGridView)(pick, "dgschol")
            ' Column 1 holds the sid and column 2 the first name; Single also fails if the sid is
            ' listed twice.
            Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = sid)
            Assert.Equal("Kavya", row.Cells(2).Value)
            ' The tick is set in the cell first, then the grid's CellClick handler is called
            ' directly for column 0 of that row, as a real click would call it.
            row.Cells(0).Value = True
            pick.GetType().GetMethod("dgschol_CellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pick, {grid, New DataGridViewCellEventArgs(0, row.Index)})
            Find(Of Button)(pick, "btnProceed").PerformClick()
            Ui.Pump()
            Assert.Equal(sid, Find(Of Control)(f, "txtSID").Text)
            Assert.Equal("Kavya", Find(Of TextBox)(f, "txtFN").Text)
            Assert.Equal("9000033344", Find(Of TextBox)(f, "txtPrefMob").Text)
        Finally
            home.Close()
        End Try
    End Sub

End Class

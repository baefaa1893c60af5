Imports System.Reflection

''' <summary>
''' The rows and screens several test classes make the same way: unique numbers, registrations and enrolments,
''' the shell and its panes, Home's menu items, the enrolment screen and the file dialogs.
''' </summary>
Public Module Fixtures

    ''' <summary>The prefix and this moment (day to milliseconds), unique to each call.</summary>
    Public Function Unique(prefix As String) As String
        Threading.Thread.Sleep(2)
        Return prefix & DateTime.Now.ToString("ddHHmmssfff")
    End Function

    Private LastMoment As Long

    ''' <summary>13 digits, none of them 0, unique to each call of this and of later runs: the milliseconds since 2000
    ''' (one more than the last call's when the clock has not moved on) in base 9, written with the digits 1 to 9.</summary>
    Public Function UniqueDigits() As String
        LastMoment = Math.Max(LastMoment + 1, CLng((DateTime.Now - New DateTime(2000, 1, 1)).TotalMilliseconds))
        Dim n = LastMoment, digits = ""
        For i = 1 To 13
            digits = CStr(n Mod 9 + 1) & digits
            n \= 9
        Next
        Return digits
    End Function

    ''' <summary>A pane of the shell's split container of that name.</summary>
    Public Function Pane(split As String, second As Boolean) As SplitterPanel
        Return Pane(Shell(), split, second)
    End Function

    ''' <summary>A pane of the split container of that name in the host.</summary>
    Public Function Pane(host As Control, split As String, second As Boolean) As SplitterPanel
        Dim sc = CType(host.Controls.Find(split, True)(0), SplitContainer)
        Return If(second, sc.Panel2, sc.Panel1)
    End Function

    ''' <summary>Signs in and shows the shell for the screen (current_screen).</summary>
    Public Function OpenShell(screen As String) As Form
        SignIn()
        MiveZa.global1.current_screen = screen
        Dim f = Shell()
        f.Show()
        Pump()
        Return f
    End Function

    ''' <summary>Shows the shell without the screens an earlier test left in its right pane.</summary>
    Public Function EmptyShell() As Form
        Dim f = Shell()
        For Each stale In f.Controls.Find("SplitContainer1", True).Cast(Of SplitContainer).SelectMany(Function(c) c.Panel2.Controls.OfType(Of Form)).ToList()
            stale.Dispose()
        Next
        f.Show()
        Return f
    End Function

    ''' <summary>Signs in and opens a new Home.</summary>
    Public Function OpenHome() As MiveZa.Home
        SignIn()
        Dim home As New MiveZa.Home()
        home.Show()
        Pump()
        Return home
    End Function

    ''' <summary>The program's default instance of the form of that name (My.Forms).</summary>
    Public Function DefaultForm(name As String) As Form
        Dim forms = GetType(MiveZa.global1).Assembly.GetType("MiveZa.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(name).GetValue(forms), Form)
    End Function

    ''' <summary>The program's default Home (which screens name as Home), the launcher's arguments in login's fields
    ''' (Home's GetCentre signs in with them again).</summary>
    Public Function DefaultHome() As MiveZa.Home
        Dim login = CType(DefaultForm("login"), MiveZa.login)
        login.t_username.Text = "10001"
        login.t_password.Text = "sov@123"
        Return CType(DefaultForm("Home"), MiveZa.Home)
    End Function

    ''' <summary>The Home that <see cref="OpenItem"/> opened last.</summary>
    Public OpenedHome As MiveZa.Home

    ''' <summary>Signs in, opens Home and clicks its menu item (enabling it and its parents); returns the screen Home
    ''' puts in Panel7. Home is the program's default instance (which screens name as Home), or a new one.</summary>
    Public Function OpenItem(item As String, Optional splr As String = "", Optional approver As String = "", Optional newHome As Boolean = False) As Form
        SignIn()
        MiveZa.global1.SPLR = splr
        If newHome Then
            OpenedHome = New MiveZa.Home()
        Else
            MiveZa.global1.current_AA = approver
            OpenedHome = DefaultHome()
        End If
        OpenedHome.Show()
        Pump()
        Dim mi As ToolStripItem = MenuItem(OpenedHome.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, item)
        Dim up = mi
        While up IsNot Nothing
            up.Enabled = True
            up = up.OwnerItem
        End While
        mi.PerformClick()
        Pump()
        Return CType(OpenedHome.Controls.Find("Panel7", True)(0).Controls(0), Form)
    End Function

    ''' <summary>Shows the shell as Home's enrolment edit does (EditEno) with the enrolment screen in its upper left
    ''' pane, for the enrolment and registration when given (else those already set); signs in first when fresh.</summary>
    Public Function OpenEnrolment(Optional eno As String = Nothing, Optional regno As String = Nothing, Optional fresh As Boolean = False) As MiveZa.enrscr1
        If fresh Then SignIn()
        MiveZa.global1.current_screen = "EditEno"
        Shell().Show()
        Pump()
        If eno IsNot Nothing Then
            MiveZa.global1.current_eno = eno
            MiveZa.global1.current_regno = regno
        End If
        Dim enr As New MiveZa.enrscr1 With {.TopLevel = False}
        Pane("SplitContainer1", False).Controls.Add(enr)
        enr.Show()
        Pump()
        Return enr
    End Function

    ''' <summary>Answers the file dialogs the screen opens (Open or Save As) with the path: types it as the file name
    ''' and clicks Open (or Save), until stopped.</summary>
    Public Function AnswerFileDialog(path As String) As Timer
        Dim t As New Timer With {.Interval = 150}
        AddHandler t.Tick, Sub()
                               For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.GetType().Name = "DialogForm" AndAlso x.Visible).ToList()
                                   Dim dialog = TryCast(d.GetType().GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d), FileDialog)
                                   If dialog Is Nothing Then Continue For
                                   Dim field = Function(n As String) GetType(FileDialog).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(dialog)
                                   CType(field("fileNameComboBox"), ComboBox).Text = path
                                   CType(field("openSaveButton"), Button).PerformClick()
                               Next
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>Clicks what writes a PDF and opens it (Mono 6.8 throws "Access denied" when it hands the written PDF
    ''' to xdg-open: that is let pass).</summary>
    Public Sub ClickOpeningPdf(click As Action)
        Try
            click()
        Catch ex As ComponentModel.Win32Exception
        End Try
    End Sub

    ''' <summary>A registration of class 09 at HY (Kiran Rao unless told, result SEL unless told), its number 26HY04
    ''' and <see cref="UniqueDigits"/>, its SID the prefix and the number's tail.</summary>
    Public Function NewRegistration(sidPrefix As String, sex As String, Optional name As String = "Kiran Rao",
                                    Optional father As String = "Mohan Rao", Optional mobile As String = "9876500011",
                                    Optional mail As String = "kiran@example.com", Optional address As String = "1 Lake Road",
                                    Optional state As String = "Telangana", Optional country As String = Nothing,
                                    Optional result As String = "SEL") As String
        Dim regno = "26HY04" & UniqueDigits()
        Exec("INSERT INTO registration (regno, sid, candidatename, fathername, dateofbirth, sex, currentclass, candidatemobile, " &
             "candidatemailid, address, city, pin, state, country, regcentre, result, regdate) VALUES (@p0, @p1, @p2, @p3, " &
             "'2011-05-04', @p4, '09', @p5, @p6, @p7, 'Hyderabad', '500001', @p8, @p9, 'HY', @p10, NOW())",
             regno, sidPrefix & regno.Substring(6), name, father, sex, mobile, mail, address, state, If(country, DBNull.Value), If(result, DBNull.Value))
        Return regno
    End Function

    ''' <summary>An active enrolment of the registration at HY (programme 1001, its batch and fee plan); the number,
    ''' the prefix and the moment.</summary>
    Public Function NewEnrolment(regno As String, prefix As String, sidPrefix As String) As String
        Threading.Thread.Sleep(2)
        Dim eno = prefix & DateTime.Now.ToString("HHmmssfff")
        Exec("INSERT INTO enrollment (eno, regno, sid, cstudy, cprogram, batchcode, feeplancode, enrdate, status, say) " &
             "VALUES (@p0, @p1, @p2, 'HY', '1001', 'HY-1001-26-A', 'HY1001FP1', NOW(), 'Active', '2026')", eno, regno, sidPrefix & regno.Substring(6))
        Return eno
    End Function

    ''' <summary>Two unpaid Course Fee dues of the enrolment (clubs 1 and 2): 10000 by DD, then 5000 (PDC unless told, of
    ''' split id <paramref name="secondSplit"/>); they fall today and in 30 days unless dates are given.</summary>
    Public Sub UnpaidDues(eno As String, Optional refundable As String = "No", Optional firstDue As String = Nothing,
                          Optional secondDue As String = Nothing, Optional secondMode As String = "PDC", Optional secondSplit As Integer = 0)
        Exec("INSERT INTO dues (eno, feehead, amount, strate, duedate, mode, feecategory, favour, refundable, clubid, splitid, status) VALUES " &
             "(@p0, 'TF', 10000, 18, IFNULL(@p1, CURDATE()), 'DD', 'Course Fee', 'FEE FL DBS', @p4, 1, 0, 'Due'), " &
             "(@p0, 'TF', 5000, 18, IFNULL(@p2, DATE_ADD(CURDATE(), INTERVAL 30 DAY)), @p3, 'Course Fee', 'FEE FL DBS', @p4, 2, @p5, 'Due')",
             eno, If(firstDue, DBNull.Value), If(secondDue, DBNull.Value), secondMode, If(refundable, DBNull.Value), secondSplit)
    End Sub

    ''' <summary>A registration enrolled under the same number with its <see cref="UnpaidDues"/>, set as the current
    ''' enrolment (and centre, when given).</summary>
    Public Function EnrolWithDues(prefix As String, Optional refundable As String = "No", Optional firstDue As String = Nothing,
                                  Optional secondDue As String = Nothing, Optional secondMode As String = "PDC", Optional centre As String = Nothing) As String
        Dim eno = Unique(prefix)
        Exec("INSERT INTO registration (regno, candidatename, fathername) VALUES (@p0, 'Kiran Rao', 'Mohan Rao')", eno)
        Exec("INSERT INTO enrollment (eno, regno, cstudy, feeplancode, enrdate) VALUES (@p0, @p0, 'HY', 'FP1', NOW())", eno)
        UnpaidDues(eno, refundable, firstDue, secondDue, secondMode)
        MiveZa.global1.current_eno = eno
        MiveZa.global1.current_regno = eno
        If centre IsNot Nothing Then MiveZa.global1.current_centre = centre
        Return eno
    End Function

    ''' <summary>A fee calculation sheet of the registration at HY (programme 1001 unless told, its fee plan and batch)
    ''' in that status, raised by 10002 today; its number.</summary>
    Public Function NewFeeSheet(regno As String, status As String, say As String, Optional exceptions As String = Nothing,
                                Optional program As String = "1001") As Integer
        Exec("INSERT INTO feecalcrequest (regno, status, centre, program, feeplan, batch, say, raisedby, raisedon, formdate, exceptioncode) " &
             "VALUES (@p0, @p1, 'HY', @p2, @p3, @p4, @p5, '10002', NOW(), CURDATE(), @p6)",
             regno, status, program, "HY" & program & "FP1", "HY-" & program & "-26-A", say, If(exceptions, DBNull.Value))
        Return CInt(Scalar("SELECT MAX(slno) FROM feecalcrequest WHERE regno = @p0", regno))
    End Function

    ''' <summary>The placeholder photo of the account 'dummy', which documents print beside the student's details when
    ''' the student has none.</summary>
    Public Sub PlaceholderPhoto()
        Exec("DELETE FROM userpersonaldetails WHERE username = 'dummy'")
        Exec("INSERT INTO userpersonaldetails (username, photo) VALUES ('dummy', @p0)", Picture(Drawing.Color.Peru, Drawing.Imaging.ImageFormat.Jpeg))
    End Sub

    ''' <summary>The fee calculator (feecalc3) of the current registration's dues, its instruments confirmed (Button2;
    ''' what that throws is kept as a message); the screen.</summary>
    Public Function ConfirmedFeeCalculator() As MiveZa.feecalc3
        Dim f As New MiveZa.feecalc3
        f.Show()
        Pump()
        Try
            Find(Of Button)(f, "Button2").PerformClick()
        Catch ex As Exception
            Messages.Add("I have Instr.: " & ex.Message)
        End Try
        Return f
    End Function

    ''' <summary>Programme 9001 (class 10) at test centre 901 on a date days from today, fee 650.</summary>
    Public Function Schedule(days As Integer) As Date
        Dim td = DateTime.Today.AddDays(days)
        Exec("INSERT IGNORE INTO programs (programcode, programname, class) VALUES ('9001', 'Foundation Class 10', '10')")
        Exec("INSERT IGNORE INTO testcentres (tccode, tcname, controlcentre) VALUES ('901', 'Hyderabad Test Centre', 'HY')")
        Exec("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname, testfee) VALUES ('9001', '901', @p0, 'NSAT', 650)", td)
        Return td
    End Function

    ''' <summary>Home's Registration > New filled for a fresh candidate (no OTP, the Aadhaar number beginning with
    ''' <paramref name="aadhaarDigit"/>) up to the SID (btnSID), then for programme 9001 at test centre 901 on the date,
    ''' study centre HY, class 10, up to the RegID (btnRID, which finds the test fee); the screen.</summary>
    Public Function NewRegistrationScreen(home As MiveZa.Home, td As Date, mobile As String, mail As String, gender As String,
                                          name As String, father As String, aadhaarDigit As String) As Control
        CType(Member(home, "NewToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Dim f = CType(Member(home, "Panel7"), Panel).Controls(0)
        Find(Of RadioButton)(f, "optFresh").Checked = True
        Find(Of Button)(f, "btnGo").PerformClick()
        Find(Of RadioButton)(f, "optNoPreOTP").Checked = True
        Find(Of TextBox)(f, "txtPrefMob").Text = mobile
        Find(Of ComboBox)(f, "cmbPrefMob").Text = "Candidate"
        Find(Of TextBox)(f, "txtPrefMail").Text = mail
        Find(Of ComboBox)(f, "cmbPrefMail").Text = "Candidate"
        Find(Of TextBox)(f, "txtDOB").Text = "01012011"
        Find(Of ComboBox)(f, "cmbGender").Text = gender
        Find(Of TextBox)(f, "txtFN").Text = name
        Find(Of TextBox)(f, "txtFFN").Text = father
        Find(Of TextBox)(f, "txtMFN").Text = "Lata"
        Find(Of ComboBox)(f, "cmbCountry").Text = "India"
        Find(Of ComboBox)(f, "cmbstate").Text = "Telangana::TS"
        Find(Of TextBox)(f, "txtSchID").Text = "1"
        Dim aadhaar = aadhaarDigit & DateTime.Now.ToString("ddHHmmssff")
        Find(Of TextBox)(f, "txtAadhaar").Text = aadhaar & MiveZa.global1.generateVerhoeff(aadhaar)
        Find(Of Button)(f, "btnSID").PerformClick()
        Find(Of TextBox)(f, "txtSC").Text = "HY"
        Find(Of TextBox)(f, "txtCls").Text = "10"
        Find(Of TextBox)(f, "txtPrg").Text = "9001"
        Find(Of TextBox)(f, "txtTC").Text = "901"
        Find(Of TextBox)(f, "txtTD").Text = td.ToString("ddMMyyyy")
        Find(Of Button)(f, "btnRID").PerformClick()
        Return f
    End Function

    ''' <summary>Home's Enrollment > New (<see cref="OpenItem"/>) with the registration entered: the input screen in the
    ''' shell.</summary>
    Public Function EnterRegistration(regno As String) As MiveZa.escreen1
        OpenItem("NewToolStripMenuItem1")
        Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.escreen1)().Single()
        Find(Of TextBox)(scr, "tregno").Text = regno
        Pump()
        Return scr
    End Function

    ''' <summary>Home > Enrollment > Edit for the enrolment (<see cref="OpenItem"/>): the enrolment screen in the shell's
    ''' upper left pane.</summary>
    Public Function EditEnrolment(eno As String) As MiveZa.enrscr1
        Dim answer = AnswerInputBox("Enrollment Edit", eno)
        OpenItem("EditToolStripMenuItem")
        answer.Stop()
        Return Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrscr1)().Single()
    End Function

    ''' <summary>Fills an instrument grid (feecalc5's or transfer9's dgschol1) an instrument a row: the row's amount, a DD
    ''' of today in the first row and a DD due's, a <paramref name="mode"/> dated <paramref name="days"/> from today in the
    ''' others, numbered the prefix and the row, of the first bank, Local.</summary>
    Public Sub FillInstruments(g As DataGridView, prefix As String, Optional mode As String = "DD", Optional days As Integer = 0)
        For i = 0 To g.RowCount - 1
            Dim dd = i = 0 OrElse CStr(g.Item(2, i).Value) = "DD"
            g.Item(5, i).Value = CStr(g.Item(1, i).Value)
            g.Item(6, i).Value = If(dd, "DD", mode)
            g.Item(7, i).Value = DateTime.Today.AddDays(If(dd, 0, days)).ToString("dd-MM-yyyy")
            g.Item(8, i).Value = prefix & i
            g.Item(9, i).Value = CType(g.Columns(9), DataGridViewComboBoxColumn).Items(0)
            g.Item(10, i).Value = "Local"
        Next
    End Sub

    ''' <summary>Splits the due in the second row (or <paramref name="row"/>) of the screen's dgschol in two (Button5, 2 typed; more
    ''' when <paramref name="second"/> is amounts joined by "+"): the split screen beside it (<typeparamref name="T"/>) takes a
    ''' part a row, in the mode, of the first bank and of that amount, and is done (Button6).</summary>
    Public Sub SplitSecondDue(Of T As Form)(screen As Form, mode As String, first As String, second As String, Optional row As Integer = 1)
        Dim amounts = (first & "+" & second).Split("+"c)
        Find(Of DataGridView)(screen, "dgschol").Item(0, row).Value = True
        Typed = Function(prompt) CStr(amounts.Length)
        Find(Of Button)(screen, "Button5").PerformClick()
        Pump()
        Typed = Nothing
        Dim split = Pane("SplitContainer1", True).Controls.OfType(Of T)().Single()
        Dim parts = Find(Of DataGridView)(split, "dgschol")
        For i = 0 To amounts.Length - 1
            parts.Item(0, i).Value = mode
            parts.Item(1, i).Value = CType(parts.Columns(1), DataGridViewComboBoxColumn).Items(0)
            parts.Item(2, i).Value = amounts(i)
        Next
        Find(Of Button)(split, "Button6").PerformClick()
        Pump()
    End Sub

End Module

' These tests run the program's own SMS, Paytm, NEFT document and registration-analysis code
' against the outside servers. They check the effects in files under Dir, in the database, or in
' downloaded files. Log-based tests first count the existing lines and then inspect only the lines
' appended afterwards, so earlier runs do not interfere. Ticks and GUIDs make the ids, dates and
' test centres unique per run.
Imports System.IO
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The outside servers through the program's own code, against the stand-ins that
''' scripts/outside.sh starts (HTTP stand-in and vsftpd, logs and files under /tmp/outside).
''' </summary>
Public Class OutsideTests

    ''' <summary>
    ''' The SMS log and the Paytm order file the tests read and append to live under this folder.
    ''' </summary>
    Private Const Dir As String = "/tmp/outside"

    <Fact>
    Public Sub RegistrationSmsReachesTheGatewayWithNumberAndText()
        Dim log = Path.Combine(Dir, "sms.log")
        ' A missing log counts as 0 lines, so Skip(before) later yields only the lines this call
        ' wrote.
        Dim before = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        Dim text = "Hi Asha regn for NEET is successful (RegNo 2025100110000000123, WebaccessCode 32926866)."
        ' The send is expected to return an empty string.
        Assert.Equal("", MiveZa.sovereign.sendsms1("9876543210", text))
        Dim sent = File.ReadAllLines(log).Skip(before).ToList()
        ' The gateway's log line carries tab-separated fields: NOTIFY, then the number, then the
        ' exact message text.
        Assert.Contains(sent, Function(l) l.Contains(vbTab & "NOTIFY" & vbTab & "9876543210" & vbTab & text))
    End Sub

    <Fact>
    Public Sub PaytmPullStoresTheStatusThePaytmServerGives()
        Ui.SignIn()
        ' Ticks make the order id unique, so the later SELECT finds only this run's row.
        Dim orderid = "ORD" & DateTime.Now.Ticks.ToString()
        ' The order row's tab-separated amount, mode and timestamp must come back verbatim in
        ' paytmconfirmation, as asserted below.
        File.AppendAllText(Path.Combine(Dir, "paytm-orders.tsv"), orderid & vbTab & "1500.00" & vbTab & "UPI" & vbTab & "2026-12-01 10:15:30.0" & vbLf)
        Dim f As New MiveZa.Paytm()
        f.Show() : Ui.Pump()
        Dim answer = AnswerInputBox("Pull Order ID", orderid)
        f.PullToolStripMenuItem.PerformClick()
        ' The pull needs a longer pump than the default before the result message and row can be
        ' expected.
        Ui.Pump(500)
        answer.Stop() : f.Close()
        Assert.Contains("Pulled", Ui.Messages)
        Using cn As New SqlConnection(MiveZa.global1.CNP), cmd As New SqlCommand("SELECT STATUS, TXNAMOUNT, TXNDATE FROM paytmconfirmation WHERE ORDERID = @o", cn)
            cmd.Parameters.AddWithValue("@o", orderid)
            cn.Open()
            Using r = cmd.ExecuteReader()
                Assert.True(r.Read())
                Assert.Equal("TXN_SUCCESS", r.GetString(0))
                Assert.Equal("1500.00", r.GetString(1))
                Assert.Equal("2026-12-01 10:15:30.0", r.GetString(2))
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub NeftDocumentUploadedByTheRequestScreenDownloadsInTheAdminScreen()
        Ui.SignIn()
        ' Ticks Mod 100000000 gives at most eight digits. The result serves both as the request id
        ' and as part of the file name.
        Dim modid = (DateTime.Now.Ticks Mod 100000000).ToString()
        Dim name = "cheque" & modid & ".pdf"
        Dim doc = Path.Combine(Path.GetTempPath(), name)
        ' The 3000 bytes cycle through 0 to 250, so the byte-for-byte comparison after download
        ' catches truncation or reordering.
        Dim bytes = Enumerable.Range(0, 3000).Select(Function(i) CByte(i Mod 251)).ToArray()
        File.WriteAllBytes(doc, bytes)

        ' Upload: a saved request (its ID), an action chosen, a document browsed, Upload clicked.
        Dim f As New MiveZa.NEFTModification()
        f.Show() : Ui.Pump()
        ' The private modid field is set through reflection so the form behaves as if a request
        ' had already been saved.
        f.GetType().GetField("modid", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, modid)
        f.PnlUploadDocument.Visible = True
        f.cmbAction.Items.Add("Refund") : f.cmbAction.SelectedIndex = 0
        f.txtOthers.Text = doc.Replace("/", "\") ' as the Windows file dialog gives it; MONO_IOMAP reads it
        f.cmdUpload.PerformClick()
        Ui.Pump()
        f.Close()
        Assert.Contains("You have successfully uploaded the file : " & name, Ui.Messages)

        ' Download: the admin picks the request's document (as Verify lists them) and a folder.
        Dim a As New MiveZa.NEFTModificationAdmin()
        a.Show() : Ui.Pump()
        ' The stored procedure lists the request's uploaded documents, and the first column of the
        ' first row is used as the admin's choice.
        Dim docs = MiveZa.global1.enrcheck("sp_get_NEFTModificationUploadedDocuments", {New SqlParameter("@modid", modid)})
        a.Panel8.Visible = True : a.Panel9.Visible = True : a.Panel10.Visible = True
        a.cmbDocument.Items.Add(docs.Rows(0)(0).ToString()) : a.cmbDocument.SelectedIndex = 0
        ' The segment after the last "/" becomes the subfolder of dest where the file is expected.
        Dim sno = a.cmbDocument.Text.Split("/"c).Last()
        Dim dest = Path.Combine(Path.GetTempPath(), "neftdl" & modid)
        Directory.CreateDirectory(dest)
        a.FldrBrowserDialog1.SelectedPath = dest
        ' While the download runs, this 100 ms timer accepts any open "Browse For Folder" dialog,
        ' so the preset SelectedPath is used without user input.
        Dim ok As New Timer With {.Interval = 100}
        AddHandler ok.Tick, Sub()
                                For Each d In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Text = "Browse For Folder").ToList()
                                    d.AcceptButton.PerformClick()
                                Next
                            End Sub
        ok.Start()
        a.btnDownload.PerformClick()
        ok.Stop() : a.Close()
        Assert.Equal(bytes, File.ReadAllBytes(Path.Combine(dest, sno, name)))
    End Sub

    <Fact>
    Public Sub RegnAnalysisOpensTheArchivedRowsOfTheTestDate()
        Ui.SignIn()
        Dim stamp = DateTime.Now.Ticks
        ' The date falls in the 2100s, offset by Ticks Mod 20000 days, so each run's archived rows
        ' sit on their own test date.
        Dim day = New Date(2100, 1, 1).AddDays(stamp Mod 20000)
        Dim tc = "RA" & (stamp Mod 100000000).ToString()
        ' Two Selected rows and one Not Selected row give the expected counts of 2 and 1 in the
        ' sheet.
        For Each r In {"Selected", "Selected", "Not Selected"}
            Exec("INSERT INTO registration (regno, regcentre, testcentre, testdate, result, status) VALUES (@p0, 'HY', @p1, @p2, @p3, 'Valid')",
                 "RA" & Guid.NewGuid().ToString("N").Substring(0, 20), tc, day, r)
        Next
        Dim xls = Path.Combine(Path.GetTempPath(), "SovereignFTP", "preresult.xls")
        ' An older sheet is removed so the read below can only see the file this run produced.
        If File.Exists(xls) Then File.Delete(xls)
        Dim opened = "/tmp/miveza-opened.log"
        Dim before = If(File.Exists(opened), File.ReadAllLines(opened).Length, 0)
        Dim home As New MiveZa.Home()
        home.Show() : Ui.Pump()
        Dim answer = AnswerInputBox("Registration Analysis", day.ToString("ddMMyyyy"))
        Try
            Click(home, "PreResultAnalysisToolStripMenuItem")
        Finally
            answer.Stop() : home.Close()
        End Try
        ' Any message fails the test, and all of them are joined into the failure text.
        Assert.True(Ui.Messages.Count = 0, String.Join(" | ", Ui.Messages))
        Dim lines = File.ReadAllLines(xls)
        Assert.Equal("regcentre" & vbTab & "testcentre" & vbTab & "result" & vbTab & "registrations", lines(0))
        ' Sorting makes the comparison independent of the sheet's row order; "Not Selected" sorts
        ' before "Selected".
        Assert.Equal({"HY" & vbTab & tc & vbTab & "Not Selected" & vbTab & "1", "HY" & vbTab & tc & vbTab & "Selected" & vbTab & "2"},
                     lines.Skip(1).Where(Function(l) l.Contains(tc)).OrderBy(Function(l) l).ToArray())
        ' The opened path is accepted with either separator.
        Assert.Contains(File.ReadAllLines(opened).Skip(before), Function(l) l.EndsWith("SovereignFTP/preresult.xls") OrElse l.EndsWith("SovereignFTP\preresult.xls"))
    End Sub

    ''' <summary>
    ''' SMS (Promotional): registrations of a new test centre picked by the screen's filter, the message queued and the
    ''' campaign handed to the gateway. Returns the campaign's mobile numbers.
    ''' </summary>
    Private Shared Function SendCampaign(text As String) As String()
        Dim stamp = DateTime.Now.Ticks
        Dim tc = "SM" & (stamp Mod 100000000).ToString()
        ' Each number is a leading 7 or 8 plus the last nine digits of the ticks, zero-padded; for
        ' example, ticks ending 000123456 give 7000123456 and 8000123456.
        Dim mobiles = {"7" & (stamp Mod 1000000000).ToString("000000000"), "8" & (stamp Mod 1000000000).ToString("000000000")}
        For Each m In mobiles
            Exec("INSERT INTO registration (regno, candidatemobile, regcentre, testcentre, status) VALUES (@p0, @p1, 'HY', @p2, 'Valid')",
                 "SM" & Guid.NewGuid().ToString("N").Substring(0, 20), m, tc)
        Next
        Dim f As New MiveZa.SMS()
        f.Show() : Ui.Pump()
        Find(Of RadioButton)(f, "rbpr").Checked = True
        Find(Of RadioButton)(f, "rbreg").Checked = True
        Find(Of TextBox)(f, "ttc").Text = tc
        ' The schedule is two hours ahead, in the ddMMyyyy HH:mm form the field takes.
        Find(Of TextBox)(f, "tsched").Text = DateTime.Now.AddHours(2).ToString("ddMMyyyy HH:mm")
        Find(Of RichTextBox)(f, "rtmsg").Text = text
        Find(Of Button)(f, "Bproceed").PerformClick()
        Ui.Pump()
        ' The form may already have closed itself after proceeding, so Close is called only if it
        ' still exists.
        If Not f.IsDisposed Then f.Close()
        Return mobiles
    End Function

    <Fact>
    Public Sub PromotionalSmsReachesTheGatewayForEachQueuedNumber()
        Ui.SignIn()
        Dim log = Path.Combine(Dir, "sms.log")
        Dim before = If(File.Exists(log), File.ReadAllLines(log).Length, 0)
        Dim text = "Open house on Sunday " & DateTime.Now.Ticks
        Dim mobiles = SendCampaign(text)
        ' Exactly one message must appear, and it must report the campaign number and the queued
        ' count.
        Assert.Single(Ui.Messages)
        Assert.Matches("^Campaign \d+ queued: \d+ message\(s\)$", Ui.Messages(0))
        ' Only lines carrying the sms-gateway field count, and each campaign number must end one
        ' of them followed by the text.
        Dim sent = File.ReadAllLines(log).Skip(before).Where(Function(l) l.Contains(vbTab & "sms-gateway" & vbTab)).ToList()
        For Each m In mobiles
            Assert.Contains(sent, Function(l) l.EndsWith(vbTab & m & vbTab & text))
        Next
    End Sub

    <Fact>
    Public Sub SmsLeftWithoutAChoiceCanBeSubmittedAgain()
        Ui.SignIn()
        Dim f As New MiveZa.SMS()
        f.Show() : Ui.Pump()
        Try
            Find(Of Button)(f, "Bproceed").PerformClick()
            ' The warning must be the only message, and Bproceed must stay enabled so the user can
            ' choose and submit again.
            Assert.Equal({"Please click Promotional or Transactional"}, Ui.Messages)
            Assert.True(Find(Of Button)(f, "Bproceed").Enabled)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SmsCountTakesAFromDateWithNoToDate()
        Ui.SignIn()
        Dim f As New MiveZa.SMS2()
        f.Show() : Ui.Pump()
        Try
            Find(Of TextBox)(f, "tdf").Text = DateTime.Today.ToString("ddMMyyyy")
            Find(Of TextBox)(f, "tdt").Text = ""
            Find(Of Button)(f, "Bproceed").PerformClick()
        Finally
            f.Close()
        End Try
        ' The only message is the category warning, so the empty to-date raised no message of its
        ' own.
        Assert.Equal({"Please select the category!"}, Ui.Messages)
    End Sub

    <Fact>
    Public Sub SmsGetStatusShowsTheNumbersTheGatewayDelivered()
        Ui.SignIn()
        Dim mobiles = SendCampaign("Results are out " & DateTime.Now.Ticks)
        Dim f As New MiveZa.SMS()
        f.Show() : Ui.Pump()
        ' Console output is captured to read the status the screen prints, and is restored in
        ' Finally before the form closes.
        Dim was = Console.Out
        Dim shown As New StringWriter()
        Console.SetOut(shown)
        Try
            Find(Of Button)(f, "Button2").PerformClick()
        Finally
            Console.SetOut(was)
            f.Close()
        End Try
        Dim status = shown.ToString()
        For Each m In mobiles
            ' The pattern allows whitespace around the to and status tags, so formatting of the
            ' printed XML does not matter.
            Assert.Matches(m & "\s*</to>\s*<status>\s*DELIVERED", status)
        Next
    End Sub

End Class

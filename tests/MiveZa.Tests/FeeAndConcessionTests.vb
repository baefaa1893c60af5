''' <summary>
''' Jobs that had no test: the transfer fee, the additional fee of a fee-plan
''' transfer, the instruments' amounts of a collection and a sibling concession, each opened from Home's menu
''' item or the screen that opens it.
''' </summary>
Public Class FeeAndConcessionTests

    ''' <summary>The shell (its default instance, which the screens host themselves in), shown.</summary>
    Private Shared Function Host() As Form
        Dim f = Shell()
        f.Show()
        Return f
    End Function

    ''' <summary>Enrolment > Collect > Transfer of an approved centre transfer, with a fee: the fee screen offers
    ''' the banks, splits the tax out of the amount, refuses a fee above 5000 and a future instrument date.</summary>
    <Fact>
    Public Sub TransferFeeOffersTheBanksAndSplitsTheTaxOutOfTheAmount()
        SignIn()
        Dim eno = Unique("TFE")
        Exec("INSERT INTO enrollment (eno, regno, cstudy, enrdate) VALUES (@p0, @p0, 'HY', NOW())", eno)
        Exec("INSERT INTO transferrequest (eno, scentre, dcentre, status) VALUES (@p0, 'HY', 'SC', 'Approved')", eno)
        Dim enr = OpenEnrolment(eno, eno)
        Dim shell = Ui.Shell()
        Typed = Function(prompt) "1180"
        Click(enr, "TransferToolStripMenuItem1")
        Typed = Nothing
        Dim f = Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.Transferfee).Single()
        Dim banks = Find(Of ComboBox)(f, "cmbbank").Items.Cast(Of Object).Select(Function(o) o.ToString()).ToList()
        Find(Of TextBox)(f, "tamt").Text = "1180"
        Dim fee = Find(Of TextBox)(f, "tfee").Text, tax = Find(Of TextBox)(f, "ttax").Text
        Find(Of TextBox)(f, "tamt").Text = "5600"
        Pump()
        Dim amount = Find(Of TextBox)(f, "tamt").Text
        Find(Of TextBox)(f, "tamt").Text = "1180"
        Find(Of TextBox)(f, "tdate").Text = DateTime.Today.AddDays(1).ToString("ddMMyyyy")
        Find(Of TextBox)(f, "tins").Text = "445566"
        Find(Of ComboBox)(f, "cmbbank").Text = "Axis Bank"
        Find(Of Button)(f, "Button2").PerformClick()
        shell.Hide()
        Assert.Contains("Axis Bank", banks)
        Assert.Contains("State Bank of India", banks)
        Assert.Equal({"1000", "180"}, {fee, tax})
        Assert.Contains("Transfer fee should be less than 5000", Messages)
        Assert.Equal("0", amount)
        Assert.Contains("DD/CDC date can't be for future date", Messages)
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM dues WHERE eno = @p0", eno))
    End Sub

    ''' <summary>Fee-plan transfer (transfer4) > Add AD: the companies of the additional fees are offered, the
    ''' chosen company's fee head is shown, and Collect adds the fee to the new plan's grid.</summary>
    <Fact>
    Public Sub AddAdOffersTheCompaniesAndTakesTheChosenOnesFeeHead()
        SignIn()
        Exec("INSERT IGNORE INTO additionalfees (company, category, feehead) VALUES ('ZQ', 'Additional Fee', 'AQ')")
        Dim plan = Unique("FPAD")
        Exec("INSERT INTO feeplandetails (feeplancode, favour, category, insdate, mode, feehead, fee, stax) VALUES (@p0, 'FEE FL', 'Course Fee', 'On Admission', 'DD', 'TF', 50000, 18)", plan)
        MiveZa.global1.new_feeplan = plan
        Dim shell = Host()
        Dim t As New MiveZa.transfer4 With {.TopLevel = False}
        Pane(shell, "SplitContainer1", True).Controls.Add(t)
        t.Show()
        Find(Of Button)(t, "Button3").PerformClick()
        Pump()
        Dim f = Pane(shell, "SplitContainer2", False).Controls.OfType(Of MiveZa.UpgADfee).Single()
        Dim company = Find(Of ComboBox)(f, "cmbco")
        Assert.Contains("FL", company.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        company.SelectedItem = "ZQ"
        Find(Of ComboBox)(f, "cmbcat").SelectedIndex = 0
        GetType(Control).GetMethod("OnLostFocus", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(company, {EventArgs.Empty})
        Assert.Equal("AQ", Find(Of Control)(f, "lfhead").Text)
        Find(Of ComboBox)(f, "cmbmode").Text = "DD"
        Find(Of TextBox)(f, "tamount").Text = "2000"
        Find(Of TextBox)(f, "tinsdate").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of Button)(f, "bend").PerformClick()
        Dim grid = Find(Of DataGridView)(t, "dgnewfp")
        Dim added = Enumerable.Range(0, 6).Select(Function(c) CStr(grid.Item(c, grid.RowCount - 1).Value)).ToList()
        shell.Hide()
        Assert.Equal({"ZQ - Additional Fee", "Course Fee", DateTime.Today.ToString("yyyy-MM-dd"), "DD", "AQ", "2000"}, added)
    End Sub

    ''' <summary>Enrollment > Scholarships: a sibling concession asks the sibling's enrolment number and is filled
    ''' in only for an active enrolment.</summary>
    <Fact>
    Public Sub SiblingConcessionIsFilledOnlyForAnActiveSiblingEnrolment()
        SignIn()
        Dim sibling = "9" & DateTime.Now.ToString("MMddHHmmssff")
        Exec("INSERT INTO enrollment (eno, regno, cstudy, status, enrdate) VALUES (@p0, @p0, 'HY', 'Active', NOW())", sibling)
        Dim refused = Unique("SIBLNG refused "), allowed = Unique("SIBLNG allowed ")
        Exec("INSERT INTO Scholarship (ScholarshipName, ScholType, FeeHeads, SValue, ValueType, Programs, Centres) VALUES " &
             "(@p0, 'Concessions', 'TF', '15', 'PER', '*', '*'), (@p1, 'Concessions', 'TF', '15', 'PER', '*', '*')", refused, allowed)
        Dim home As New MiveZa.Home
        home.Show()
        Click(home, "ScholarshipsToolStripMenuItem")
        Dim f = Find(Of Panel)(home, "Panel7").Controls(0)
        Find(Of ComboBox)(f, "ComboBox2").SelectedItem = "Concessions"
        Dim names = Find(Of ComboBox)(f, "ComboBox1")
        Typed = Function(prompt) "1000000000001"
        names.SelectedItem = refused
        Dim heads = Find(Of TextBox)(f, "TextBox2").Text
        Typed = Function(prompt) sibling
        names.SelectedItem = allowed
        Typed = Nothing
        Dim filled = {Find(Of TextBox)(f, "TextBox2").Text, Find(Of TextBox)(f, "TextBox1").Text}
        home.Close()
        Assert.Contains("Error: sibling enrolment 1000000000001 not found or not active.", Messages)
        Assert.Equal("", heads)
        Assert.Equal({"TF", "15"}, filled)
        Assert.Equal(sibling, MiveZa.global1.SiblingENo)
    End Sub

    ''' <summary>Collect Dues > Collect selected Instr. (feecalc5): the amounts entered on the instruments are totalled.</summary>
    <Fact>
    Public Sub InstrumentScreenTotalsTheAmountsEntered()
        SignIn()
        EnrolWithDues("ITE")
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Pump()
        Dim shell = Host()
        Find(Of Button)(dues, "Button2").PerformClick()
        Pump()
        Dim f = Pane(shell, "SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5).Last()
        Dim grid = Find(Of DataGridView)(f, "dgschol1")
        Dim enter = Sub(col As Integer, row As Integer, text As String)
                        grid.CurrentCell = grid(col, row)
                        grid.BeginEdit(False)
                        grid.EditingControl.Text = text
                        grid.EndEdit()
                    End Sub
        enter(5, 0, "11800")
        enter(5, 1, "5900")
        Dim total = Find(Of Control)(f, "lstat3").Text
        dues.Close()
        shell.Hide()
        Assert.Equal("Total amount collected 17700", total)
    End Sub

End Class

Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' Group 4 screens (exports, test schedule, MIS, transfers) against the procedures of db/sovereign.sql (part g4).
''' </summary>
Public Class G4Tests

    Private Shared Function SignInC001() As String
        SignIn()
        MiveZa.global1.DEFAULTRCCODE = "C001"
        Dim regno = Unique("G4")
        Dim testdate = DateTime.Today.AddDays(3).ToString("yyyy-MM-dd")
        Query("INSERT INTO registration (regno, candidatename, currentclass, regcentre, testcentre, testdate, regdate, programcode, testname) " &
              "VALUES (@p0, 'Meera Das', '09', 'C001', '101', @p1, NOW(), '1001', 'Admission Test')", regno, testdate)
        Return regno
    End Function

    <Fact>
    Public Sub RegistrationExportWritesTheRegistrationsOfTheTestDates()
        Dim regno = SignInC001()
        Dim path = IO.Path.GetTempPath() & "RegData.xlsx"
        If File.Exists(path) Then File.Delete(path)
        Dim f As New MiveZa.exportreg
        f.Show()
        Find(Of RadioButton)(f, "Rbtdate").Checked = True
        Find(Of TextBox)(f, "t_date1").Text = DateTime.Today.ToString("ddMMyyyy")
        Find(Of TextBox)(f, "t_date2").Text = DateTime.Today.AddDays(5).ToString("ddMMyyyy")
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        f.Close()
        Assert.True(File.Exists(path), String.Join(" | ", Messages))
        Using p As New ExcelPackage(New FileInfo(path))
            Dim ws = p.Workbook.Worksheets(1)
            Assert.Equal("regno", ws.Cells(1, 1).Text)
            Dim regnos = Enumerable.Range(2, ws.Dimension.End.Row - 1).Select(Function(r) ws.Cells(r, 1).Text)
            Assert.Contains(regno, regnos)
        End Using
    End Sub

    <Fact>
    Public Sub SeatingPlanListsTheScheduledCentreAndTheRegisteredCountsByClass()
        SignInC001()
        Dim testdate = DateTime.Today.AddDays(3).ToString("yyyy-MM-dd")
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('1001', '101', @p0, 'Admission Test')", testdate)
        Dim registered = CInt(Query("SELECT COUNT(*) FROM registration WHERE testdate = @p0 AND testcentre = '101' AND currentclass = '09'", testdate).Rows(0)(0))
        Dim f As New MiveZa.testschedule
        f.Show()
        Pump()
        Dim dates = Find(Of ComboBox)(f, "cmbtdate")
        Assert.Contains(testdate, dates.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        dates.SelectedItem = testdate
        Pump()
        Dim centres = Find(Of ComboBox)(f, "cmbtest")
        Assert.Contains("101 - Bengaluru Test Centre", centres.Items.Cast(Of Object).Select(Function(o) o.ToString()))
        centres.Text = "101 - Bengaluru Test Centre"
        Dim status = Find(Of DataGridView)(f, "dgstatus")
        Find(Of Button)(f, "btnp").PerformClick()
        Dim class9 = status.Item(5, 0).Value.ToString()
        f.Close()
        Assert.Equal(registered.ToString(), class9)
    End Sub

    <Fact>
    Public Sub CheckScheduleListsTheSchedulesOfTheTestDate()
        SignInC001()
        Dim testdate = DateTime.Today.AddDays(3)
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname) VALUES ('1001', '101', @p0, 'Admission Test')", testdate.ToString("yyyy-MM-dd"))
        Dim f As New MiveZa.ChkRegSchedule
        f.Show()
        Find(Of TextBox)(f, "t_testdate").Text = testdate.ToString("ddMMyyyy")
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        Dim grid = Find(Of DataGridView)(f, "dgresult")
        Dim col = Function(n As String) grid.Columns(n).Index
        Dim found = grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(col("TestCentre")).Value) = "101" AndAlso CStr(r.Cells(col("Program")).Value) = "1001").ToList()
        Dim registrations = CInt(found.Single().Cells(col("Registrations")).Value)
        f.Close()
        Assert.True(registrations >= 1)
    End Sub

    <Fact>
    Public Sub NameCorrectionShowsTheNameAndSavesTheRequest()
        SignInC001()
        Dim regno = "2612G4" & DateTime.Now.ToString("ddHHmmssfffff")
        Query("INSERT INTO registration (regno, candidatename, sname1, sname2, sname3, regcentre) VALUES (@p0, 'Ravi K Rao', 'Ravi', 'K', 'Rao', 'C001')", regno)
        Dim f As New MiveZa.NameChange
        f.Show()
        Find(Of TextBox)(f, "t_regno").Text = regno
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Assert.Equal("Ravi", Find(Of Label)(f, "Lfirstname").Text)
        Assert.Equal("Rao", Find(Of Label)(f, "Llastname").Text)
        Find(Of TextBox)(f, "Tlastname").Text = "Raman"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Dim saved = Query("SELECT oname3, nname3, centre FROM namechange WHERE regno = @p0", regno)
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Rao", saved.Rows(0)(0).ToString())
        Assert.Equal("Raman", saved.Rows(0)(1).ToString())
        Assert.Contains(Messages, Function(m) m.Contains("saved with ID"))
    End Sub

    <Fact>
    Public Sub NameCorrectionRefusesANumberChangedAfterItsLookup()
        SignInC001()
        Dim stamp = DateTime.Now.ToString("ddHHmmssfffff")
        Query("INSERT INTO registration (regno, candidatename, sname1, sname2, sname3, regcentre) VALUES (@p0, 'Ravi K Rao', 'Ravi', 'K', 'Rao', 'C001'), " &
              "(@p1, 'Uma Devi', 'Uma', '', 'Devi', 'C001')", "2612G4" & stamp, "2612G5" & stamp)
        Dim f As New MiveZa.NameChange
        f.Show()
        Find(Of TextBox)(f, "t_regno").Text = "2612G4" & stamp
        Find(Of Button)(f, "B_proceed").PerformClick()
        Pump()
        Find(Of TextBox)(f, "t_regno").Text = "2612G5" & stamp
        Find(Of TextBox)(f, "Tlastname").Text = "Raman"
        Find(Of Button)(f, "Button2").PerformClick()
        Pump()
        f.Close()
        Assert.Contains("Please click Proceed for this number first", Messages)
        Assert.Equal(0, Query("SELECT oname3 FROM namechange WHERE regno = @p0", "2612G5" & stamp).Rows.Count)
    End Sub

    <Fact>
    Public Sub CentreTransferRequestIsSavedAsRaised()
        SignInC001()
        Dim eno = Unique("G4")
        Query("INSERT INTO enrollment (eno, cstudy, cprogram, batchcode, feeplancode) VALUES (@p0, 'C001', '1001', 'B1', 'FP1')", eno)
        MiveZa.global1.current_eno = eno
        MiveZa.global1.current_centre = "C001"
        MiveZa.global1.current_program = "1001"
        MiveZa.global1.current_batch = "B1"
        MiveZa.global1.current_feeplan = "FP1"
        MiveZa.global1.transoption = "Centre"
        Dim f As New MiveZa.transfer3
        f.Show()
        Pump()
        Find(Of ComboBox)(f, "cmbmode").SelectedIndex = 0
        Find(Of TextBox)(f, "treason").Text = "moving city"
        Find(Of Button)(f, "Button3").PerformClick()
        Pump()
        f.Close()
        Dim saved = Query("SELECT slno, status, treason FROM transferrequest WHERE eno = @p0", eno)
        Assert.Equal(1, saved.Rows.Count)
        Assert.Equal("Raised", saved.Rows(0)("status").ToString())
        Assert.Contains("Request Saved with Tranfer request id " & saved.Rows(0)("slno").ToString(), Messages)
    End Sub

End Class

Imports System.IO
Imports System.Reflection

''' <summary>
''' Group 2 screens (registration, follow-ups, fee calculators, fee plans, transfer fee) against the
''' procedures of db/sovereign_g2.sql.
''' </summary>
Public Class G2Tests

    Private Shared Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Function Query(sql As String, ParamArray values() As Object) As DataTable
        Dim dt As New DataTable
        Using cn As New SqlClient.SqlConnection(MiveZa.global1.CN1)
            Using cmd As New SqlClient.SqlCommand(sql, cn)
                For i = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Using da As New SqlClient.SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
            End Using
        End Using
        Return dt
    End Function

    Private Shared Function Member(o As Object, name As String) As Object
        Return o.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o)
    End Function

    ''' <summary>Program 9001 (class 10) at test centre 901 on a date days from today, fee 650.</summary>
    Private Shared Function Schedule(days As Integer) As Date
        Dim td = DateTime.Today.AddDays(days)
        Query("INSERT IGNORE INTO programs (programcode, programname, class) VALUES ('9001', 'Foundation Class 10', '10')")
        Query("INSERT IGNORE INTO testcentres (tccode, tcname, controlcentre) VALUES ('901', 'Hyderabad Test Centre', 'HY')")
        Query("INSERT IGNORE INTO schedules (programcode, testcentrecode, testdate, testname, testfee) VALUES ('9001', '901', @p0, 'NSAT', 650)", td)
        Return td
    End Function

    <Fact>
    Public Sub NewRegistrationGivesSidRegIdRegistrationNumberAndHallTicket()
        SignIn()
        Dim td = Schedule(5)
        Dim home As New MiveZa.Home
        home.Show()
        CType(Member(home, "NewToolStripMenuItem"), ToolStripMenuItem).PerformClick()
        Dim f = CType(Member(home, "Panel7"), Panel).Controls(0)
        Find(Of RadioButton)(f, "optFresh").Checked = True
        Find(Of Button)(f, "btnGo").PerformClick()
        Find(Of RadioButton)(f, "optNoPreOTP").Checked = True
        Dim mobile = "9" & DateTime.Now.ToString("HHmmssfff")
        Find(Of TextBox)(f, "txtPrefMob").Text = mobile
        Find(Of ComboBox)(f, "cmbPrefMob").Text = "Candidate"
        Find(Of TextBox)(f, "txtDOB").Text = "01012011"
        Find(Of ComboBox)(f, "cmbGender").Text = "Female"
        Find(Of TextBox)(f, "txtFN").Text = "Asha"
        Find(Of TextBox)(f, "txtFFN").Text = "Ravi"
        Find(Of TextBox)(f, "txtMFN").Text = "Lata"
        Find(Of ComboBox)(f, "cmbCountry").Text = "India"
        Find(Of ComboBox)(f, "cmbstate").Text = "Telangana::TS"
        Find(Of TextBox)(f, "txtSchID").Text = "1"
        Dim aadhaar = "2" & DateTime.Now.ToString("ddHHmmssff")
        Find(Of TextBox)(f, "txtAadhaar").Text = aadhaar & MiveZa.global1.generateVerhoeff(aadhaar)
        Find(Of Button)(f, "btnSID").PerformClick()
        Dim sid = Find(Of Control)(f, "txtSID").Text
        Assert.True(sid <> "", String.Join(" | ", Messages))
        Find(Of TextBox)(f, "txtSC").Text = "HY"
        Find(Of TextBox)(f, "txtCls").Text = "10"
        Find(Of TextBox)(f, "txtPrg").Text = "9001"
        Find(Of TextBox)(f, "txtTC").Text = "901"
        Find(Of TextBox)(f, "txtTD").Text = td.ToString("ddMMyyyy")
        Find(Of Button)(f, "btnRID").PerformClick()
        Assert.Equal("650", Find(Of TextBox)(f, "txtTF").Text)
        Find(Of RadioButton)(f, "optCash").Checked = True
        Find(Of Button)(f, "btnRNo").PerformClick()
        Dim regno = Find(Of Control)(f, "txtRegNo").Text
        Assert.Equal(19, regno.Length)
        Dim pdf = Path.GetTempPath() & regno & ".pdf"
        Find(Of Button)(f, "btnPrint").PerformClick()
        home.Close()
        Dim row = Query("SELECT candidatename, sid, paymode, amount, billno FROM registration WHERE regno = @p0", regno).Rows(0)
        Assert.Equal("Asha", row(0).ToString())
        Assert.Equal(sid, row(1).ToString())
        Assert.Equal("Cash", row(2).ToString())
        Assert.Equal(650D, CDec(row(3)))
        Assert.True(File.Exists(pdf), String.Join(" | ", Messages))
        Assert.Contains("Asha", PdfText(pdf))
    End Sub

End Class

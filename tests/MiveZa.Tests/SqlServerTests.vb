' Runs the program's data helpers and screens against a live database. Each test seeds rows with a
' query helper, calls a global1 or sovereign helper or drives a form, then checks the returned
' table, the message-box texts or the stored rows. The constructor calls SetConnections before
' every test, so OpenConnection and the connection strings are ready. The screen tests depend on
' Ui's helpers and its message-box watcher, so Ui.SignIn must run before any form is opened.
Imports System.Data.SqlClient

''' <summary>The program's data helpers against the SQL Server stand-in and db/ (scripts/services.sh).</summary>
Public Class SqlServerTests

    Public Sub New()
        MiveZa.global1.SetConnections()
    End Sub

    Private Shared Function Query(sql As String, ParamArray args() As Object) As DataTable
        Using c = MiveZa.global1.OpenConnection()
            Dim cmd As New SqlCommand(sql, c)
            For i = 0 To args.Length - 1 Step 2
                cmd.Parameters.AddWithValue(CStr(args(i)), args(i + 1))
            Next
            Dim dt As New DataTable()
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    <Fact>
    Public Sub GetsdatapCallsTheBracketedProcedureWithItsParameters()
        Dim cmd As New SqlCommand()
        cmd.Parameters.Add("@user", SqlDbType.VarChar, 50).Value = "10001"
        cmd.Parameters.Add("@pass", SqlDbType.VarChar, 50).Value = "sov@123"
        ' getsdatap receives the bracketed procedure name and a command that carries only its
        ' parameters. The one row it returns has the centre code in the first column and the user
        ' label in the third.
        Dim dt = MiveZa.sovereign.getsdatap("[nav_login]", cmd)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("HY", dt.Rows(0)(0))
        Assert.Equal("10001-Centre Manager", dt.Rows(0)(2))
        ' The release column comes back typed as String. sp_getstrate's rate comes back as Decimal
        ' 18, the same value as the STRATE that Ui.SignIn sets.
        Assert.Equal(GetType(String), dt.Columns("release").DataType)
        Dim rate = MiveZa.sovereign.getsdata1("sp_getstrate")
        Assert.Equal(GetType(Decimal), rate.Columns(0).DataType)
        Assert.Equal(18D, CDec(rate.Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub EnrcheckTurnsAProcedureErrorIntoItsErrorRow()
        Dim p(0) As SqlParameter
        ' A 60-character user makes the procedure fail. enrcheck does not throw; it returns a
        ' one-column table named desc whose row holds "Error " followed by the exception text.
        p(0) = New SqlParameter("@user", SqlDbType.VarChar, 60) With {.Value = New String("9"c, 60)}
        Dim dt = MiveZa.global1.enrcheck("sp_checkadm", p)
        Assert.Equal("desc", dt.Columns(0).ColumnName)
        Assert.StartsWith("Error System.Data.SqlClient.SqlException", dt.Rows(0)(0).ToString())
        Assert.Contains("Data too long", dt.Rows(0)(0).ToString())
    End Sub

    <Fact>
    Public Sub PhotoTextWithRegnoReadsThePhotoAcrossDatabases()
        Dim photo As Byte() = {&HFF, &HD8, &HFF, 0, 1, 2}
        ' Seeds a registration, a user linked to it by sid, and that user's photo, so the nested
        ' query below can follow regno to sid, sid to username, and username to photo across two
        ' databases. Deleting before inserting, and using replace, keeps reruns from adding
        ' duplicate rows.
        Query("delete from registration where regno=@regno; insert into registration (regno, sid) values (@regno, @sid);" &
              "replace into solrenor_azure.usermaster (username, sid) values (@u, @sid);" &
              "replace into solrenor_azure.userpersonaldetails (username, photo) values (@u, @photo)",
              "@regno", "TDS0000000000000001", "@sid", "S-TDS-1", "@u", "tds.test", "@photo", photo)
        ' enrapp.EnrolmentReport.vb's text, as written
        Using c = MiveZa.global1.OpenConnection()
            Dim cmd As New SqlCommand("select photo from [solrenor_azure].[dbo].userpersonaldetails where  username in (select username from [solrenor_azure].[dbo].usermaster where  sid in (select sid from sovereign.dbo.registration where regno=@regno))", c)
            cmd.Parameters.AddWithValue("@regno", "TDS0000000000000001")
            ' ExecuteScalar returns the photo from the first row, and the two byte arrays are
            ' compared element by element.
            Assert.Equal(photo, CType(cmd.ExecuteScalar(), Byte()))
        End Using
    End Sub

    <Fact>
    Public Sub BulkCopyLoadsRowsByPositionAsImportCouponDoes()
        ' Removes TDSTEST coupons left from earlier runs, so the count below sees only this run's
        ' rows.
        Query("delete from tmpCoupon where CouponCode like 'TDSTEST%'")
        Dim t As New DataTable()
        t.Columns.Add("Coupon Code") : t.Columns.Add("Discount") : t.Columns.Add("Valid Till")
        t.Rows.Add("TDSTEST1", "10", "2030-12-31")
        t.Rows.Add("TDSTEST2", "15", Nothing)
        ' With no column mappings, SqlBulkCopy matches columns by position, so headers such as
        ' "Coupon Code" need not match CouponCode. The Nothing in the second row is stored as
        ' NULL.
        Using con As New SqlConnection(MiveZa.global1.CNR)
            Using bulkCopy As New SqlBulkCopy(con)
                bulkCopy.DestinationTableName = "dbo.tmpCoupon"
                con.Open()
                bulkCopy.WriteToServer(t)
            End Using
        End Using
        Dim dt = Query("select CouponCode, Discount, ValidTill from tmpCoupon where CouponCode like @c order by CouponCode", "@c", "TDSTEST%")
        ' Cleanup runs before the asserts, so a failing assert still leaves no test coupons
        ' behind.
        Query("delete from tmpCoupon where CouponCode like 'TDSTEST%'")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal("2030-12-31", dt.Rows(0)("ValidTill"))
        Assert.Equal("15", dt.Rows(1)("Discount"))
        Assert.Equal(DBNull.Value, dt.Rows(1)("ValidTill"))
    End Sub

    <Fact>
    Public Sub LoginShowsNavLoginsErrorAndStopsAtTheUnregisteredMachine()
        ' A wrong password returns nav_login's message. The right password gets past it but stops
        ' because this machine is not registered for centre HY, so Home is never shown.
        Assert.Contains("MSG:  Invalid user name or password.", LoginRun.Run("10001", "wrong"))
        Dim out = LoginRun.Run("10001", "sov@123")
        Assert.Contains("is not registered for centre HY", out)
        Assert.Contains("HOME: False", out)
    End Sub

    ''' <summary>A sheet "Sheet1" of these rows (the first the column names), written as an .xlsx file.</summary>
    Private Shared Function Sheet(name As String, ParamArray rows()() As Object) As String
        ' The workbook is written to the temp folder under the given name. rows(r)(c) goes to cell
        ' (r+1, c+1) because worksheet cells are numbered from 1.
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), name & ".xlsx")
        Using p As New OfficeOpenXml.ExcelPackage()
            Dim ws = p.Workbook.Worksheets.Add("Sheet1")
            For r = 0 To rows.Length - 1
                For c = 0 To rows(r).Length - 1
                    ws.Cells(r + 1, c + 1).Value = rows(r)(c)
                Next
            Next
            p.SaveAs(New IO.FileInfo(path))
        End Using
        Return path
    End Function

    <Fact>
    Public Sub CollectAdditionalSaveAfterAFailedSaveWritesOneReceiptAndNoError()
        ' The enrolment number is built from the time of day down to the millisecond, so
        ' 14:03:22.517 gives TE140322517 and each run gets a new number.
        Dim eno = "TE" & DateTime.Now.ToString("HHmmssfff")
        Ui.SignIn()
        MiveZa.global1.current_centre = "HY"
        Dim enr = OpenEnrolment(eno, eno)
        Try
            Click(enr, "CollectAdditionalToolStripMenuItem")
            ' The Collect Additional screen is hosted in the shell's SplitContainer1, and its
            ' first control is the form under test.
            Dim add = Pane("SplitContainer1", True).Controls(0)
            Find(Of ComboBox)(add, "cmbco").SelectedIndex = 0
            Find(Of ComboBox)(add, "cmbcat").SelectedIndex = 0
            Find(Of ComboBox)(add, "cmbmode").SelectedItem = "CASH"
            ' The first Save fails in the database (the amount is too large for its column) ...
            Find(Of TextBox)(add, "tamount").Text = "100000000000"
            Find(Of Button)(add, "bend").PerformClick()
            Ui.Pump()
            Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Error ") AndAlso m.Contains("Out of range value for column 'amount'"))
            ' ... the next one on the same pooled connection succeeds, and the failure does not come back.
            Ui.Messages.Clear()
            Find(Of TextBox)(add, "tamount").Text = "1500"
            Find(Of Button)(add, "bend").PerformClick()
            Ui.Pump()
            Assert.Equal(1, Ui.Messages.Count)
            Assert.StartsWith("Collected. Receipt No. RT", Ui.Messages(0))
            Assert.False(Find(Of Button)(add, "bend").Enabled)
            ' After the failed and then the successful save, the Save button is disabled and eno
            ' has exactly one payments row, so the failed attempt stored nothing.
            Assert.Equal("1", Scalar("SELECT COUNT(*) FROM payments WHERE eno = @p0", eno))
        Finally
            Ui.Shell().Close()
        End Try
    End Sub

    <Fact>
    Public Sub AdminBatchImportOfAnExistingBatchSaysItCannotBeDuplicated()
        Ui.SignIn()
        Dim batch = Unique("D")
        ' The batch is seeded with capacity 40, and the sheet repeats its key with 60.
        ' GROUP_CONCAT still yielding only "40" shows that the one existing row is unchanged and
        ' no second row was added.
        Exec("INSERT INTO AdminBatches (CentreCode, ProgramCode, Years, BatchName, Capacity) VALUES ('HY', '1001', '2026', @p0, '40')", batch)
        Dim path = Sheet("adminbatchdup", {"CentreCode", "ProgramCode", "Years", "BatchName", "StartDate", "EndDate", "Capacity"},
                         {"HY", "1001", "2026", batch, "01-04-2026", "31-03-2028", "60"})
        Dim f As New MiveZa.ImportAdminBatch
        f.Show()
        Find(Of TextBox)(f, "txtFileName").Text = path
        Find(Of Button)(f, "cmdImport").PerformClick()
        Ui.Pump()
        f.Close()
        ' Messages holds every box the watcher has answered since SignIn, so this check also
        ' proves that no other message appeared.
        Assert.Equal({"CentreCode, ProgramCode, Years, BatchName can not be duplicated."}, Ui.Messages)
        Assert.Equal("40", Scalar("SELECT GROUP_CONCAT(Capacity) FROM AdminBatches WHERE BatchName = @p0", batch))
    End Sub

    <Fact>
    Public Sub CancelRegOfASheetNamingARegistrationTwiceFindsTheDuplicate()
        Ui.SignIn()
        Dim regno = Unique("CR")
        Exec("INSERT INTO registration (regno, candidatename, status) VALUES (@p0, 'Ravi Kumar', 'Valid')", regno)
        ' The sheet lists the same regno on two rows.
        Dim path = Sheet("cancelregdup", {"regno", "reason", "requestedby"}, {regno, "Duplicate", "10001"}, {regno, "Again", "10001"})
        ' Admin's Registration Cancel asks for the sheet in an open dialog: its file name is typed and Open clicked.
        Dim home As New MiveZa.Home()
        home.Show()
        Ui.Pump()
        ' The returned timer keeps answering the dialog until it is stopped. It is stopped right
        ' after the click and again in Finally, so it never outlives the test.
        Dim answer = AnswerFileDialog(path)
        Try
            Click(home, "CancelRegToolStripMenuItem")
            answer.Stop()
            Ui.Pump()
        Finally
            answer.Stop()
            home.Close()
        End Try
        Assert.Equal({"Duplicate Registration Number Found"}, Ui.Messages)
        ' The registration stays Valid and cancelreg has no row for it, so the duplicate is caught
        ' before anything is written.
        Assert.Equal("Valid", Scalar("SELECT status FROM registration WHERE regno = @p0", regno))
        Assert.Equal("0", Scalar("SELECT COUNT(*) FROM cancelreg WHERE regno = @p0", regno))
    End Sub

End Class

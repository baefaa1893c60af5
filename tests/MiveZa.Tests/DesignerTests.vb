' Opens the approval list (enrapp) and the instrument screen (feecalc5) the way their callers do,
' then checks what they show and do. The approval test seeds a registration and a fee sheet
' waiting for L1 Finalise, forces the Manager menu on, then filters, resets and finalises the
' sheet. Finalising turns it into an enrolment and opens the enrolment screen. The second test
' builds a Collectdues screen directly and checks the instruments, bank list and totals it hands
' to feecalc5.
Imports System.Data.SqlClient
Imports System.Reflection

''' <summary>
''' The approval screen (enrapp) and the instrument screen (feecalc5), whose designers were missing, opened as
''' their callers open them.
''' </summary>
Public Class DesignerTests

    <Fact>
    Public Sub ApprovalMenuListsTheSheetWaitingToBeFinalised()
        Ui.SignIn()
        ' The prefix plus a millisecond timestamp keeps each run's registration number distinct.
        Dim regno = "26HY04" & DateTime.Now.ToString("MMddHHmmssfff")
        Exec("INSERT INTO registration (regno, candidatename, regcentre) VALUES (@p0, 'Asha Menon', 'HY')", regno)
        ' The sheet waits for L1 Finalise for academic year 2027, which makes the list label its
        ' action "Finalise".
        NewFeeSheet(regno, "Waiting for L1 Finalise", "2027")
        Dim home As New MiveZa.Home()
        home.Show()
        Ui.Pump()
        Try
            ' The seeded user has no approval rights (sp_Egetspls), which Home needs to enable the menu.
            MiveZa.global1.current_AA = "L1,L2"
            Dim item = MenuItem(home.Controls.Find("MenuStrip1", True).OfType(Of MenuStrip)().First().Items, "ManagerToolStripMenuItem")
            ' The menu is enabled by hand after current_AA is set, because Home has already fixed
            ' its state when it loaded.
            item.Enabled = True
            item.PerformClick()
            ' The longer pump gives the list time to load its rows before they are read.
            Ui.Pump(500)
            Dim scr = Pane("SplitContainer1", False).Controls.OfType(Of MiveZa.enrapp)().Single()
            Dim grid = Find(Of DataGridView)(scr, "dgschol1")
            ' Column 1 holds the registration number, column 0 the name, and column 9 the status.
            Dim row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno)
            Assert.Equal("Asha Menon", row.Cells(0).Value)
            Assert.Equal("Waiting for L1 Finalise", row.Cells(9).Value)
            Assert.Equal("Finalise", row.Cells("Action").Value)
            ' The label's count must equal the grid's rows, so the list shows every pending
            ' approval for user 10001.
            Assert.Equal("Total number of pending approvals for 10001 as L1,L2 = " & grid.RowCount, Find(Of Label)(scr, "lstat1").Text)
            Dim filter = Find(Of DataGridView)(scr, "dgfilter")
            Assert.Equal(10, filter.ColumnCount)
            ' Filter on the name and the day raised, then clear the filter again.
            filter(0, 0).Value = "Asha Men"
            ' Column 6 is the day the sheet was raised, typed in the dd-MMM-yyyy form the filter
            ' compares.
            filter(6, 0).Value = Today.ToString("dd-MMM-yyyy")
            Find(Of Button)(scr, "Button2").PerformClick()
            Assert.Contains(grid.Rows.Cast(Of DataGridViewRow)(), Function(r) CStr(r.Cells(1).Value) = regno)
            ' Every row left must contain the partial name, which shows the filter matches on part
            ' of the name.
            Assert.All(grid.Rows.Cast(Of DataGridViewRow)(), Sub(r) Assert.Contains("Asha Men", CStr(r.Cells(0).Value)))
            Find(Of Button)(scr, "Button1").PerformClick()
            ' The row is looked up again because Button1 reloads the grid and the old row object
            ' no longer stands for the same line.
            row = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells(1).Value) = regno)
            ' Finalise: the enrolment number is generated and the enrolment screen opens on it.
            scr.GetType().GetMethod("dgschol1_CellContentClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(scr, {grid, New DataGridViewCellEventArgs(10, row.Index)})
            Ui.Pump(500)
            Assert.Contains("Enrollment no is to be generated.", Ui.Messages)
            Assert.Equal("Finalised", Scalar("SELECT status FROM feecalcrequest WHERE regno = @p0", regno))
            Dim eno = Scalar("SELECT eno FROM enrollment WHERE regno = @p0", regno)
            ' The new enrolment number is also put into the global current_eno that the enrolment
            ' screen reads.
            Assert.Equal(eno, MiveZa.global1.current_eno)
            Assert.IsType(Of MiveZa.enrscr1)(Pane("SplitContainer2", False).Controls(0))
        Finally
            ' Home is closed in Finally so a failed assertion does not leave it open for the next
            ' test.
            home.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CollectDuesHandsTheDuesToTheInstrumentScreen()
        Ui.SignIn()
        ' Passing Nothing for refundable gives the two dues the instrument screen lists below.
        Dim eno = EnrolWithDues("DSE", refundable:=Nothing)
        ' Collectdues is built directly rather than through a menu, so a shell is prepared for
        ' feecalc5 to be placed in.
        EmptyShell()
        Dim dues As New MiveZa.Collectdues
        dues.Show()
        Ui.Pump()
        Try
            Find(Of Button)(dues, "Button2").PerformClick()
            Ui.Pump()
            Dim scr = Pane("SplitContainer1", True).Controls.OfType(Of MiveZa.feecalc5)().Single()
            Dim grid = Find(Of DataGridView)(scr, "dgschol1")
            Assert.Equal(2, grid.RowCount)
            ' Column 6 is the mode, and the second instrument is a post-dated cheque.
            Assert.Equal("PDC", grid.Item(6, 1).Value)
            ' Column 9 is the bank drop-down, filled from the bank list.
            Assert.Contains("Axis Bank", CType(grid.Columns(9), DataGridViewComboBoxColumn).Items.Cast(Of Object)().Select(Function(o) o.ToString()))
            ' 17700 is the total of both dues with tax, which the screen will ask to collect.
            Assert.Equal("Total amount to be collected 17700", Find(Of Label)(scr, "lstat2").Text)
            Assert.Equal("Proceed", Find(Of Button)(scr, "Button2").Text)
            ' When reached from Collect Dues, the screen offers only Proceed, with Button1 hidden.
            Assert.False(Find(Of Button)(scr, "Button1").Visible)
        Finally
            dues.Close()
            ' The shell set up by EmptyShell is closed too, so later tests start without it.
            Shell().Close()
        End Try
    End Sub

End Class

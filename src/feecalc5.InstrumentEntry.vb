' Handles payment-instrument entry in the dgschol1 grid: it totals column 5, reacts to the payment
' mode chosen in column 6, and checks the instrument date typed into column 7. For NEFT, the
' request is stored in shared fields and an embedded NEFT form is opened. returnneft later writes
' that form's outcome back to the same row through dg and rowval. For Wallet, a stored procedure
' looks up the wallet and a showwallet form is filled from the result. The private NEFT_ helpers
' each run one stored procedure on a fresh OpenConnection4 connection and turn any exception into
' a one-row table whose text starts with "Error".
Imports System.Data.SqlClient
Imports CrystalDecisions
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared


Imports Microsoft.VisualBasic
Imports isAccess = iTextSharp.text.pdf.PdfAnnotation
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class feecalc5
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set before the NEFT form opens. returnneft later reads neft_amt, neft_date and neft_slno
    ''' from here, so these and rowval act as one shared hand-off slot per process, not per form
    ''' instance.
    ''' </summary>
    Public Shared neft_type As String
    Public Shared neft_amt As Integer
    Public Shared neft_slno As Integer
    ''' <summary>
    ''' Row of the cell whose edit just ended. It stays shared so that returnneft, called later,
    ''' writes to that same row.
    ''' </summary>
    Public Shared rowval As Integer
    Public Shared neft_date As Date
    ''' <summary>
    ''' Wallet id typed by the user, reset to empty at the start of every cell end edit.
    ''' </summary>
    Public Shared wcode As String

    ''' <summary>
    ''' Branches on the column just edited: 5 recomputes the total, 6 handles the payment mode, 7
    ''' validates and normalises the instrument date. Other columns do nothing.
    ''' </summary>
    Private Sub dgschol1_CellEndEdit(ByVal sender As Object, _
         ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgschol1.CellEndEdit
        wcode = ""
        Dim currentCol As Integer = dgschol1.CurrentCell.ColumnIndex
        rowval = dgschol1.CurrentCell.RowIndex
        Select Case currentCol
            Case 5

                Dim currsum As Integer

                currsum = 0
                Dim p As Integer
                ' Sums column 5 over every row with Val, which reads the leading number. Cells
                ' 500, blank and "1200" give 1700; blank or non-numeric cells add 0.
                For p = 0 To dgschol1.RowCount - 1
                    ' Empty cells are skipped before ToString is called on them.
                    If dgschol1(5, p).Value <> Nothing Then
                        If dgschol1(5, p).Value.ToString <> "" Then
                            currsum = currsum + Val(dgschol1(5, p).Value.ToString)
                        End If
                    End If
                Next
                lstat3.Text = "Total amount collected " & currsum.ToString
            Case 6
                ' The grid is disabled until returnneft turns it back on, so no other row can be
                ' edited while the NEFT form is open. Columns 5, 7, 8 and 9 are cleared so old
                ' instrument data does not stay if the lookup fails.
                If dgschol1(6, rowval).Value = "NEFT" Then
                    dgschol1.Enabled = False
                    'should call NEFT form with readonly
                    neft_payment_found = 0
                    dgschol1(5, rowval).Value = ""
                    dgschol1(7, rowval).Value = ""
                    dgschol1(8, rowval).Value = ""
                    dgschol1(9, rowval).Value = ""
                    ' Points dg at this grid so returnneft writes back here.
                    dg = dgschol1
                    neft_type = ""
                    neft_amt = 0
                    neft_slno = 0
                    neft_date = Today
                    ' Requested amount comes from column 1, parsed with Val, so "2500" gives 2500
                    ' and text gives 0.
                    neft_amt = Val(UCase(Trim(dgschol1(1, rowval).Value.ToString)))
                    ' Category comes from the column 4 text, uppercased. "Mega Books Kit" contains
                    ' "MEGA" and so gives "Book". The second test matches a third keyword.
                    ' Anything else falls to "fee".
                    If InStr(UCase(Trim(dgschol1(4, rowval).Value.ToString)), "BOOKS") > 0 Or InStr(UCase(Trim(dgschol1(4, rowval).Value.ToString)), "MEGA") > 0 Then
                        neft_type = "Book"
                    ElseIf InStr(UCase(Trim(dgschol1(4, rowval).Value.ToString)), "EDFORA") > 0 Then
                        neft_type = "Edfora"
                    Else
                        neft_type = "fee"
                    End If
                    ' The NEFT form is hosted inside Eform1's SplitContainer2.Panel1 as a
                    ' borderless child filling the panel, after clearpanel21 empties that area.
                    clearpanel21()
                    Dim f As New NEFT()
                    f.TopLevel = False
                    Eform1.SplitContainer2.Panel1.Controls.Add(f)
                    f.FormBorderStyle = FormBorderStyle.None
                    f.Dock = DockStyle.Fill
                    f.Show()
                ElseIf dgschol1(6, rowval).Value = "Wallet" Then
                    ' InputBox returns an empty string on Cancel, so cancelling skips the lookup
                    ' entirely.
                    wcode = InputBox("Please enter the wallet id", "Wallet code")
                    If Trim(wcode) <> "" Then
                        Dim dtableW As New DataTable
                        Dim cmnd As New SqlClient.SqlCommand("sp_getwalletN")
                        cmnd.CommandType = CommandType.StoredProcedure
                        cmnd.Parameters.Clear()

                        ' @wcode is typed BigInt but given the trimmed text. A non-numeric id
                        ' fails when Fill runs, and the catch below turns that failure into an
                        ' error row.
                        Dim c1 As New SqlParameter("@wcode", SqlDbType.BigInt)
                        c1.Direction = ParameterDirection.Input
                        c1.Value = Trim(wcode)
                        cmnd.Parameters.Add(c1)
                        Dim c11 As New SqlParameter("@amt", SqlDbType.BigInt)
                        c11.Direction = ParameterDirection.Input
                        ' @amt is the amount required for this row, taken from column 1.
                        c11.Value = dgschol1(1, rowval).Value
                        cmnd.Parameters.Add(c11)
                        Dim c13 As New SqlParameter("@trantype", SqlDbType.NVarChar, 50)
                        c13.Direction = ParameterDirection.Input
                        c13.Value = "Enrollment"
                        cmnd.Parameters.Add(c13)
                        Dim c2 As New SqlParameter("@user", SqlDbType.NVarChar, 50)
                        c2.Direction = ParameterDirection.Input
                        Dim usr As String()
                        ' @user is the part of DEFAULTUSER before the first hyphen, so "clerk-01"
                        ' sends "clerk". Split always returns at least one element.
                        usr = DEFAULTUSER.Split("-")
                        If usr.Length > 0 Then
                            c2.Value = usr(0)
                        End If
                        cmnd.Parameters.Add(c2)
                        Dim c22 As New SqlParameter("@rno", SqlDbType.NVarChar, 50)
                        c22.Direction = ParameterDirection.Input
                        c22.Value = ""
                        cmnd.Parameters.Add(c22)

                        Dim c3 As New SqlParameter("@tdate", SqlDbType.NVarChar, 10)
                        c3.Direction = ParameterDirection.Input
                        ' @tdate is today's date sent as yyyy-MM-dd text.
                        c3.Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
                        cmnd.Parameters.Add(c3)

                        Dim d As New SqlParameter("@Infavour", SqlDbType.NVarChar, 250)
                        d.Direction = ParameterDirection.Input
                        d.Value = dgschol1(4, rowval).Value
                        cmnd.Parameters.Add(d)
                        Dim e3 As New SqlParameter("@duedate", SqlDbType.NVarChar, 25)
                        e3.Direction = ParameterDirection.Input
                        ' @duedate is column 3, the same cell the column 7 branch parses as
                        ' yyyy-MM-dd.
                        e3.Value = dgschol1(3, rowval).Value
                        cmnd.Parameters.Add(e3)

                        Dim sda As New SqlDataAdapter(cmnd)
                        ' The connection is opened just before Fill. Because the catch absorbs
                        ' failures, CloseConnection always runs afterwards.
                        cmnd.Connection = OpenConnection4()
                        Try
                            sda.Fill(dtableW)
                        Catch r As Exception
                            dtableW.Columns.Add("desc", Type.GetType("System.String"))
                            dtableW.Rows.Add("Error " & r.ToString)
                        End Try
                        CloseConnection(cmnd.Connection)

                        If dtableW.Rows.Count > 0 Then
                            If InStr(dtableW.Rows(0)(0).ToString, "Error") > 0 Then
                                MsgBox(dtableW.Rows(0)(0).ToString)
                            Else
                                clearpanel21()
                                Dim f3 As New showwallet()
                                f3.TopLevel = False
                                Eform1.SplitContainer2.Panel1.Controls.Add(f3)
                                f3.FormBorderStyle = FormBorderStyle.None
                                f3.Dock = DockStyle.Fill
                                With f3
                                    ' Each field is bound to a fixed column position in the
                                    ' sp_getwalletN result, so a change in that result's column
                                    ' order shifts every field.
                                    .twc.Text = dtableW.Rows(0)(0).ToString
                                    .tinsno.Text = dtableW.Rows(0)(5).ToString
                                    .tinsdate.Text = dtableW.Rows(0)(6).ToString
                                    .tamount.Text = dtableW.Rows(0)(8).ToString
                                    .tbank.Text = dtableW.Rows(0)(7).ToString
                                    .tvalid.Text = dtableW.Rows(0)(11).ToString
                                    .tcanbe.Text = dtableW.Rows(0)(12).ToString
                                    .tcat.Text = dtableW.Rows(0)(13).ToString
                                    .tsplfee.Text = dtableW.Rows(0)(16).ToString
                                    .tcentre.Text = dtableW.Rows(0)(14).ToString
                                    .twho.Text = dtableW.Rows(0)(2).ToString
                                    .trefno.Text = dtableW.Rows(0)(15).ToString
                                    .tbalb.Text = dtableW.Rows(0)(9).ToString
                                    .treq.Text = dgschol1(1, rowval).Value.ToString
                                    ' Balance after collection is the wallet balance (result
                                    ' column 9) minus findsum over grid column 5.
                                    .tbala.Text = dtableW.Rows(0)(9) - findsum(dgschol1, 5)
                                    .tmode.Text = dtableW.Rows(0)(4).ToString
                                    ' The OK button is allowed only if balance − (findsum of
                                    ' column 5 + this row's amount) ≥ 0. With a balance of 10000,
                                    ' 4000 collected and 5000 requested, that leaves 1000 and
                                    ' passes. With 7000 requested it gives −1000, so the message
                                    ' shows and the sub exits before f3.Show.
                                    If (dtableW.Rows(0)(9) - (findsum(dgschol1, 5) + dgschol1(1, rowval).Value)) >= 0 Then
                                        .OK_Button.Enabled = True
                                    Else
                                        MsgBox("Total amount collected exceeds total amount in wallet")
                                        .OK_Button.Enabled = False
                                        Exit Sub
                                    End If

                                End With
                                ' dg and REPORTNUMBER pass the grid and row on to the wallet form.
                                dg = dgschol1
                                REPORTNUMBER = rowval
                                f3.Show()
                            End If
                        Else
                            MsgBox("No valid Wallet found")
                        End If
                    End If
                Else
                    ' Any other mode unlocks the instrument columns for manual entry. NEFT rows
                    ' have these columns locked by returnneft.
                    dgschol1(5, rowval).ReadOnly = False
                    dgschol1(7, rowval).ReadOnly = False
                    dgschol1(8, rowval).ReadOnly = False
                    dgschol1(9, rowval).ReadOnly = False

                    '8 - sl no
                    '7 -- date
                    '5 -- book less

                End If

            Case 7
                If dgschol1(7, rowval).Value <> "" Then
                    Dim d1 As String
                    Dim d2 As String
                    Dim indate As Date
                    Dim ddate As Date
                    ' Today and the date 60 days back are formatted and parsed back, which drops
                    ' the time part, so the day differences below count whole days.
                    d1 = Format(DateTime.Now, "ddMMyyyy")
                    d2 = Format(DateTime.Now.AddDays(-60), "ddMMyyyy")
                    indate = DateTime.ParseExact(d1, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    ddate = DateTime.ParseExact(d2, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)

                    Dim givdate As Date
                    Dim dudate As Date
                    Try
                        ' The user types ddMMyyyy. Column 3 is read as yyyy-MM-dd. A parse failure
                        ' in either lands in the catch below.
                        givdate = DateTime.ParseExact(dgschol1(7, rowval).Value, "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                        dudate = DateTime.ParseExact(dgschol1(3, rowval).Value, "yyyy-MM-dd", System.Globalization.CultureInfo.InvariantCulture)
                        Dim b As Integer
                        Dim b1 As Integer
                        Dim b11 As Integer
                        Dim b2 As Integer
                        Dim b22 As Integer
                        ' b is due minus instrument, b2 is today minus instrument, and b22 is
                        ' instrument minus (today − 60), all in days.
                        b = DateDiff(DateInterval.Day, givdate, dudate) 'due inst
                        b1 = DateDiff(DateInterval.Day, indate, givdate) 'inst today
                        b11 = DateDiff(DateInterval.Day, indate, dudate) 'due today
                        b2 = DateDiff(DateInterval.Day, givdate, indate)
                        b22 = DateDiff(DateInterval.Day, ddate, givdate)
                        ' The first two clauses together mean b ≥ 0 and b22 ≥ 0: the instrument is
                        ' on or before the due date and no more than 60 days old. The third clause
                        ' accepts instruments on or after the due date but not after today. With a
                        ' due date 10 days ahead, an instrument 5 days ahead gives b=5 and b22=65
                        ' and is accepted. One 3 days after a future due date gives b=−3 and b2<0
                        ' and is rejected.
                        If (b >= 0 And b2 <= 0 And b22 >= 0) Or (b >= 0 And b2 >= 0 And b22 >= 0) Or (b <= 0 And b2 >= 0) Then
                            ' An accepted date is stored back as yyyy-MM-dd, the same format as
                            ' column 3.
                            dgschol1(7, rowval).Value = Convert.ToDateTime(givdate).ToString("yyyy-MM-dd")
                        Else
                            MsgBox("Please check your instrument date")
                        End If
                    Catch ex As Exception
                        MsgBox("Date format Error.")
                    End Try

                End If
        End Select
    End Sub


    ''' <summary>
    ''' Writes the NEFT outcome into row rowval of dg and always re-enables the grid. Only
    ''' neft_payment_found = 1 with a non-zero neft_slno fills and locks the instrument columns.
    ''' </summary>
    Public Sub returnneft()

        If neft_payment_found = 1 Then
            If neft_slno <> Nothing Then
                dg.Rows(rowval).Selected = True

                ' Amount, mode, date, serial number and a fixed bank name are written, then the
                ' four columns are locked so the matched payment cannot be edited.
                dg(5, rowval).Value = neft_amt
                dg(6, rowval).Value = "NEFT"
                dg(7, rowval).Value = Convert.ToDateTime(neft_date).ToString("yyyy-MM-dd")
                dg(8, rowval).Value = neft_slno
                dg(9, rowval).Value = "Axis Bank"
                dg(5, rowval).ReadOnly = True
                dg(7, rowval).ReadOnly = True
                dg(8, rowval).ReadOnly = True
                dg(9, rowval).ReadOnly = True

            Else

                ' Found but with serial number 0: the mode reverts to PDC, and the columns stay as
                ' cleared before the form opened.
                dg(6, rowval).Value = "PDC"

            End If
            ' The flag is reset so the next NEFT request starts from "not found".
            neft_payment_found = 0
            dg.Enabled = True

        Else
            dg.Enabled = True
            dg(6, rowval).Value = "PDC"

            ' DBNull.Value.ToString is an empty string, so these cells are blanked. On this path
            ' the mode falls back to PDC.
            dg(5, rowval).Value = DBNull.Value.ToString
            dg(7, rowval).Value = DBNull.Value.ToString
            dg(8, rowval).Value = DBNull.Value.ToString
            dg(9, rowval).Value = DBNull.Value.ToString
        End If
    End Sub

    Private Function NEFT_findpayment(ByVal regno As String, ByVal fav1 As String) As DataTable
        Dim dtablem As New DataTable
        Dim cmnd4 As New SqlClient.SqlCommand("NEFT_find_type")

        cmnd4.CommandType = CommandType.StoredProcedure
        cmnd4.Parameters.Clear()
        Dim a11 As New SqlParameter("@neftdetail", SqlDbType.NVarChar, 50)
        a11.Direction = ParameterDirection.Input
        a11.Value = regno
        cmnd4.Parameters.Add(a11)
        Dim a12 As New SqlParameter("@actype", SqlDbType.NVarChar, 50)
        a12.Direction = ParameterDirection.Input
        a12.Value = fav1
        cmnd4.Parameters.Add(a12)
        Dim sda4 As New SqlDataAdapter(cmnd4)
        cmnd4.Connection = OpenConnection4()
        Try
            sda4.Fill(dtablem)
        Catch r As Exception
            dtablem.Columns.Add("desc", Type.GetType("System.String"))
            dtablem.Rows.Add("Error " & r.ToString)
        End Try
        CloseConnection(cmnd4.Connection)
        Return dtablem

    End Function

    ''' <summary>
    ''' Runs sp_updateNEFTAcno with the registration number, in-favour text, amount and instrument
    ''' id. It returns the procedure's rows, or the "Error" row on failure.
    ''' </summary>
    Private Function NEFT_Update(ByVal regno As String, ByVal fav As String, ByVal amt As Integer, ByVal insid As String) As DataTable
        Dim dtablem As New DataTable
        Dim cmnd1 As New SqlClient.SqlCommand("sp_updateNEFTAcno")

        cmnd1.CommandType = CommandType.StoredProcedure
        cmnd1.Parameters.Clear()
        Dim f1 As New SqlParameter("@regno", SqlDbType.NVarChar, 50)
        f1.Direction = ParameterDirection.Input
        f1.Value = regno
        cmnd1.Parameters.Add(f1)
        Dim f2 As New SqlParameter("@fav", SqlDbType.NVarChar, 500)
        f2.Direction = ParameterDirection.Input
        f2.Value = fav
        cmnd1.Parameters.Add(f2)
        Dim f3 As New SqlParameter("@amt", SqlDbType.BigInt)
        f3.Direction = ParameterDirection.Input
        f3.Value = amt
        cmnd1.Parameters.Add(f3)
        Dim f4 As New SqlParameter("@insid", SqlDbType.NVarChar, 500)
        f4.Direction = ParameterDirection.Input
        f4.Value = insid
        cmnd1.Parameters.Add(f4)
        Dim sda11 As New SqlDataAdapter(cmnd1)
        cmnd1.Connection = OpenConnection4()
        Try
            sda11.Fill(dtablem)
        Catch r As Exception
            dtablem.Columns.Add("desc", Type.GetType("System.String"))
            dtablem.Rows.Add("Error " & r.ToString)
        End Try
        CloseConnection(cmnd1.Connection)
        Return dtablem

    End Function
    ''' <summary>
    ''' Looks up by application id through sp_checkNEFTmahindra. The return follows the same "Error"
    ''' first-cell convention as the other helpers.
    ''' </summary>
    Private Function NEFT_findmahindra(ByVal accno As String) As DataTable
        Dim dtablem As New DataTable
        Dim cmnd4 As New SqlClient.SqlCommand("sp_checkNEFTmahindra")

        cmnd4.CommandType = CommandType.StoredProcedure
        cmnd4.Parameters.Clear()
        Dim a11 As New SqlParameter("@applid", SqlDbType.NVarChar, 50)
        a11.Direction = ParameterDirection.Input
        a11.Value = accno
        cmnd4.Parameters.Add(a11)

        Dim sda4 As New SqlDataAdapter(cmnd4)
        cmnd4.Connection = OpenConnection4()
        Try
            sda4.Fill(dtablem)
        Catch r As Exception
            dtablem.Columns.Add("desc", Type.GetType("System.String"))
            dtablem.Rows.Add("Error " & r.ToString)
        End Try
        CloseConnection(cmnd4.Connection)
        Return dtablem

    End Function

    ''' <summary>
    ''' An error row is shown to the user; otherwise the result table is dropped, so callers get
    ''' no outcome.
    ''' </summary>
    Private Sub NEFT_updatefindmahindra(ByVal accno As String, ByVal eno As String)
        ' Sends the application id and eno, each as nvarchar(50).
        Dim dtablem As New DataTable
        Dim cmnd4 As New SqlClient.SqlCommand("sp_checkNEFTmahindraU")

        cmnd4.CommandType = CommandType.StoredProcedure
        cmnd4.Parameters.Clear()
        Dim a11 As New SqlParameter("@applid", SqlDbType.NVarChar, 50)
        a11.Direction = ParameterDirection.Input
        a11.Value = accno
        cmnd4.Parameters.Add(a11)
        Dim a12 As New SqlParameter("@eno", SqlDbType.NVarChar, 50)
        a12.Direction = ParameterDirection.Input
        a12.Value = eno
        cmnd4.Parameters.Add(a12)
        Dim sda4 As New SqlDataAdapter(cmnd4)
        cmnd4.Connection = OpenConnection4()
        Try
            sda4.Fill(dtablem)
        Catch r As Exception
            dtablem.Columns.Add("desc", Type.GetType("System.String"))
            dtablem.Rows.Add("Error " & r.ToString)
        End Try
        CloseConnection(cmnd4.Connection)
        ' Only the first cell of the first row is checked. Any text containing "Error" there is
        ' shown as it stands.
        If dtablem.Rows.Count > 0 Then
            If InStr(dtablem.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dtablem.Rows(0)(0).ToString)
            End If
        End If

    End Sub



End Class

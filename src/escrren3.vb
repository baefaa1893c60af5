' Collects the details for a pending enrollment entry, saves them through a chain of stored
' procedures, and prints a two-copy acknowledgement PDF. Clicking cmbfp lists fee plans for the
' entered program, centre and form date, and tags each with a day-count marker; Load sets the date
' ranges and fills the reason list. Button1_Click validates the inputs and turns the chosen fee
' plan or reason into markers in the shared e_error and e_exception strings. It saves the entry
' through creatependingentry when the previous-entry check returns 0, checks TAB status, then
' calls generateFormAck and reads the saved entry back to set the shared current_* values.
' tform_ValueChanged and cmbfp_Click also append to e_exception, so those markers build up across
' handlers until creatependingentry sends them.
Imports System.Globalization
Imports System.Drawing.Color
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.IO
''' <summary>
''' The handlers below pass data to each other through e_error, e_exception, current_say and the
''' current_* values rather than through parameters.
''' </summary>
Public Class escrren3

    ''' <summary>
    ''' Rebuilds the fee-plan list on every click, and queries only when the program, centre and
    ''' form-date text are all non-blank. Each row of the sp_checkenr8n result adds one item: column
    ''' 2 followed by a marker holding the days from column 3's date to today. For example, a date
    ''' three days back gives ds = 3 and "#FP1X3#"; today gives "#FP1W0#", and a future date gives a
    ''' negative count such as "#FP1W-2#". Button1_Click later keeps the text after the first "#",
    ''' and creatependingentry keeps the text before it.
    ''' </summary>
    Private Sub cmbfp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbfp.Click
        Dim feecollectiondt As DataTable
        Dim feecollectionr As Object
        Dim p() As SqlParameter
        Dim moditydate As String
        Dim ds As Long
        ' Cleared first so that repeated clicks replace the items rather than duplicate them.
        cmbfp.Items.Clear()
        If (Not Trim(tprogram.Text) = "") And (Not Trim(tstudy.Text) = "") And (Not Trim(tform.Text) = "") Then
            ReDim p(2)
            p(0) = New SqlParameter("@programcode", SqlDbType.NVarChar, 20)
            p(0).Direction = ParameterDirection.Input
            p(0).Value = Trim(tprogram.Text)

            p(1) = New SqlParameter("@centrecode", SqlDbType.NVarChar, 20)
            p(1).Direction = ParameterDirection.Input
            p(1).Value = Trim(tstudy.Text)
            p(2) = New SqlParameter("@validon", SqlDbType.VarChar, 10)
            p(2).Direction = ParameterDirection.Input
            ' The form date is sent as a ten-character yyyy-MM-dd string, which exactly fills the
            ' VarChar(10) parameter.
            p(2).Value = Convert.ToDateTime(tform.Value).ToString("yyyy-MM-dd")

            feecollectiondt = New DataTable
            ' enrcheck takes the procedure name and the parameter array and returns the result
            ' rows as a DataTable; the empty table built on the line above is replaced by it.
            feecollectiondt = enrcheck("sp_checkenr8n", p)

            ' Only a non-empty result fills the list, and the items keep the row order of the
            ' result.
            If feecollectiondt.Rows.Count > 0 Then
                For feecollectionr = 0 To feecollectiondt.Rows.Count - 1
                    moditydate = ""
                    ' Column 3 is read as text and parsed by Convert.ToDateTime under the current
                    ' culture, so its stored format must parse there; a value that does not parse
                    ' throws out of this handler.
                    ds = DateDiff(DateInterval.Day, Convert.ToDateTime(feecollectiondt.Rows(feecollectionr)(3).ToString), Convert.ToDateTime(Today))
                    If ds > 0 Then
                        moditydate = "#FP1X" & ds & "#"
                    Else
                        moditydate = "#FP1W" & ds & "#"
                    End If
                    cmbfp.Items.Add(feecollectiondt.Rows(feecollectionr)(2).ToString & moditydate)
                Next

            Else
                ' With no rows, "$FP1NA$" is appended with no comma after it, and each further
                ' click that finds no rows appends it again, because nothing here clears
                ' e_exception.
                e_exception = e_exception & "$FP1NA$"
            End If
        End If
    End Sub

    Private Sub cmbfp_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbfp.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Sizes four edge panels to the host split panel: Panel1 and Panel3 are 5 pixels wide and full
    ''' height, while Panel2 and Panel4 are full width and 5 pixels tall, all Gainsboro. It also
    ''' restricts both date pickers, lists three academic years and then fills the reason list.
    ''' </summary>
    Private Sub escrren3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim w As Integer = Eform1.SplitContainer1.Panel2.Width
        Dim panc As System.Drawing.Color = Gainsboro
        Dim cc As System.Drawing.Color = System.Drawing.Color.FromArgb(206, 0, 0)
        Panel1.Size = New Size(5, h)
        Panel2.Size = New Size(w, 5)
        Panel3.Size = New Size(5, h)
        Panel4.Size = New Size(w, 5)
        Panel1.BackColor = panc
        Panel2.BackColor = panc
        Panel3.BackColor = panc
        Panel4.BackColor = panc
        Panel5.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)
        ' Value is set to today before the limits below, so it already lies inside the today to
        ' today-plus-7 range they create.
        tcomplete.Value = Convert.ToDateTime(DateAdd(DateInterval.Day, 0, Today))
        ' The form date may only be yesterday or today, which keeps the day count added by
        ' tform_ValueChanged at 0 or 1.
        tform.MinDate = DateAdd(DateInterval.Day, -1, Today)
        tform.MaxDate = Today
        tcomplete.MinDate = Today
        ' The completion date may fall anywhere from today up to seven days ahead.
        tcomplete.MaxDate = DateAdd(DateInterval.Day, 7, Today)
        cmbay.Items.Clear()
        ' If today falls in year Y, the items are Y-1, Y and Y+1 in that order; Button1_Click
        ' requires one of them to be selected.
        cmbay.Items.Add(Year(DateAdd(DateInterval.Year, -1, Today)))
        cmbay.Items.Add(Year(Today))
        cmbay.Items.Add(Year(DateAdd(DateInterval.Year, 1, Today)))

        fillreason()
    End Sub


    ''' <summary>
    ''' Adds column 0 of each sp_getreason row to cmbreason without clearing the list first, so each
    ''' call appends the full list again.
    ''' </summary>
    Private Sub fillreason()
        Dim dt As DataTable
        Dim reasonsr As Object
        ' p(-1) declares a zero-length array, so the procedure runs with no parameters.
        Dim p(-1) As SqlParameter
        dt = New DataTable
        dt = enrcheck("sp_getreason", p)
        If dt.Rows.Count > 0 Then
            For reasonsr = 0 To dt.Rows.Count - 1
                cmbreason.Items.Add(dt.Rows(reasonsr)(0).ToString)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Acts only once the trimmed text is exactly eight characters, and parses it as day, month and
    ''' four-digit year under the invariant culture. A parsed date before today shows the
    ''' completion-date message and leaves the value unchanged. A parse failure, or any exception
    ''' while Value is assigned, shows the format message instead. An accepted date is written back
    ''' through a yyyy-MM-dd string, which keeps only its date part.
    ''' </summary>
    Private Sub tcomplete_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcomplete.TextChanged
        Dim tc As DateTime

        If Trim(tcomplete.Text).ToString.Length = 8 Then
            Try
                tc = DateTime.ParseExact(Trim(tcomplete.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                ' ds is positive only when tc is earlier than today; today or a later date gives 0
                ' or a negative count and passes.
                Dim ds As Long = DateDiff(DateInterval.Day, tc, Today)
                If ds > 0 Then
                    MsgBox("Please check enrollment completion date")
                    Exit Sub
                End If
                Dim joinedformat As String = Convert.ToDateTime(tc).ToString("yyyy-MM-dd")
                tcomplete.Value = Convert.ToDateTime(joinedformat)
            Catch ex As Exception
                MsgBox("Please enter the date in ddMMyyyy format.")
                Exit Sub
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in a fixed order and shows the first one that fails: remark, then fee plan
    ''' or reason, then DD count and value text, then their numeric values, then academic year.
    ''' After the markers are built, the 19-character regno check, the previous-entry status, the
    ''' TAB status and the acknowledgement follow in that order. The form closes only when the saved
    ''' entry can be read back.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Trim(treason.Text) = "" Then
            MsgBox("Remark is mandate.")
        ElseIf cmbfp.Text = "" AndAlso cmbreason.Text = "" Then
            MsgBox("If you are not able to find feeplan, then select Feeplan related issues in Reason for pending.")
        ElseIf Trim(t_ndds.Text) = "" Or Trim(t_vdds.Text) = "" Then
            MsgBox("Atleast DDs should be collected to complete form acknowledgement.")
        ElseIf Val(t_ndds.Text) <= 0 Or Val(t_vdds.Text) <= 0 Then
            MsgBox("Incorrect DD values.")
        ElseIf cmbay.Text = "" Then
            MsgBox("Please select the Academic year begining.")
        Else
            If cmbreason.Text = "" Then
                ' Only a selected text containing "#" adds the part after its first "#" to
                ' e_exception. Any other text adds FP1NO to e_error.
                Dim fpArr() As String = cmbfp.Text.Split("#")
                If fpArr.Length > 1 Then
                    e_exception = e_exception & fpArr(1) & ","
                    tremark.Text = e_error
                Else
                    e_error = e_error & "FP1NO,"
                    tremark.Text = e_error
                End If
            Else
                ' Because of the ElseIf order, only the first matching word counts here: a reason
                ' containing both "Test" and "Feeplan" adds only "TRE,", and "Registration" adds
                ' nothing. creatependingentry tests each word separately, so it can still queue
                ' more than one insert.
                If InStr(cmbreason.Text, "Registration") > 0 Then
                ElseIf InStr(cmbreason.Text, "Test") > 0 Then
                    e_error = e_error & "TRE,"
                ElseIf InStr(cmbreason.Text, "Scholarship") > 0 Then
                    e_error = e_error & "TSE,"
                ElseIf InStr(cmbreason.Text, "Feeplan") > 0 Then
                    e_error = e_error & "FPE,"
                ElseIf InStr(cmbreason.Text, "Schedule") > 0 Then
                    e_error = e_error & "ESE,"
                End If
            End If
            ' tremark must hold the updated e_error before creatependingentry runs, because that
            ' method sends tremark.Text as @remark.
            tremark.Text = e_error

            ' A regno that is not 19 characters long stops here, before any entry is saved, the
            ' tablet check and printing.
            If Not Len(tregno.Text) = 19 Then
                MsgBox("Invalid Regno Length. Can't proceed.")
                Exit Sub
            End If

            Dim regControlStatus As Integer
            ' A status of -1 or 1 stops here. A status of 0 saves the pending entry now. Values
            ' other than -1, 0 and 1 continue without saving an entry.
            regControlStatus = checkpreviouspendingentry(Trim(tregno.Text))

            If regControlStatus = -1 Then
                MsgBox("Unknown status, Please try again")
                Exit Sub
            ElseIf regControlStatus = 0 Then
                ' creatependingentry returns no result, so the steps below run whether its inserts
                ' finished or stopped at an error message.
                creatependingentry()

            ElseIf regControlStatus = 1 Then
                MsgBox("Pending request already raised.")
                Exit Sub
            End If

            Dim issue As String = ""
            ' sp_tabexception is asked only when current_centre is "64"; a first cell of "Yes"
            ' skips the TAB status check below.
            If current_centre = "64" Then
                Dim dt As DataTable
                Dim p() As SqlParameter

                ReDim p(2)
                p(0) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
                p(0).Direction = ParameterDirection.Input
                p(0).Value = current_centre

                p(1) = New SqlParameter("@say", SqlDbType.VarChar, 10)
                p(1).Direction = ParameterDirection.Input
                ' current_say here still holds its value from before this click; it is set from
                ' cmbay only in the block below.
                p(1).Value = current_say

                p(2) = New SqlParameter("@program", SqlDbType.VarChar, 10)
                p(2).Direction = ParameterDirection.Input
                p(2).Value = current_program

                dt = New DataTable
                dt = enrcheck2("sp_tabexception", p)
                ' Reads the first row with no count check, so it relies on the procedure returning
                ' at least one row.
                If dt.Rows(0)(0).ToString = "Yes" Then
                    issue = "Yes"
                End If

            End If
            ' Sends regno, centre and academic year to sp_checktabN2 and acts on the first cell of
            ' its result.
            If Not issue = "Yes" Then

                Dim tregp3(2) As SqlParameter
                tregp3(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 25)
                tregp3(0).Direction = ParameterDirection.Input
                tregp3(0).Value = Trim(tregno.Text).ToString
                tregp3(1) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 20)
                tregp3(1).Direction = ParameterDirection.Input
                tregp3(1).Value = tstudy.Text
                tregp3(2) = New SqlClient.SqlParameter("@say", SqlDbType.Int)
                tregp3(2).Direction = ParameterDirection.Input
                If cmbay.Text = "" Then
                    Dim current_year As Integer = Year(Today)
                    current_say = current_year.ToString
                Else
                    ' The selected academic year becomes the shared current_say, which also
                    ' supplies the @say value.
                    current_say = cmbay.Text
                End If
                tregp3(2).Value = current_say

                Dim tregdt1 As New DataTable
                tregdt1 = enrcheck2("sp_checktabN2", tregp3)
                ' Only the first cell of the first row carries the status.
                If tregdt1.Rows.Count > 0 Then
                    Dim tregstatus As String = tregdt1.Rows(0)(0).ToString
                    ' "TAB Payment not found" and "No TAB" pass without a message; any other
                    ' status is shown to the user, and TAB_option takes its text from the first
                    ' "@" onward.
                    If tregstatus = "TAB Payment not found" Then
                    ElseIf tregstatus = "No TAB" Then

                    Else
                        Try
                            ' InStr is 1-based and Substring is 0-based, hence the -1: for
                            ' "abc@def" InStr returns 4 and Substring(3) gives "@def". With no
                            ' "@", InStr returns 0, Substring(-1) throws, and TAB_option keeps its
                            ' old value.
                            TAB_option = tregdt1.Rows(0)(0).ToString.Substring(InStr(tregdt1.Rows(0)(0).ToString, "@") - 1)
                        Catch ex As Exception

                        End Try
                        MsgBox(tregdt1.Rows(0)(0).ToString)
                    End If
                Else
                    ' An empty result stops the handler before the acknowledgement is printed.
                    MsgBox("Unable to decide TAB Status")
                    Exit Sub
                End If
            End If

            ' The untrimmed regno text is passed on, and it becomes both the PDF file name and the
            ' printed registration number.
            generateFormAck(tregno.Text, DEFAULTUSER)
            p7.Visible = False
            p8.Visible = True
            p9.Visible = False
            Dim prmackdt1 As New DataTable
            ' Reads the entry back by the trimmed regno; with no row the form stays open and the
            ' shared values are left unchanged.
            prmackdt1 = checkpreviouspendingentry1(Trim(tregno.Text))
            If prmackdt1.Rows.Count > 0 Then

                ' Columns 7, 8 and 9 act as flags: only when none of them is "1" are the shared
                ' current_* values copied from the row, way set to "Pending" and b3 enabled. In
                ' either case the first 11 characters of column 1 go into b3's text, which needs
                ' that text to be at least 11 characters long, and the form then closes.
                If Not prmackdt1.Rows(0)(8).ToString = "1" And Not prmackdt1.Rows(0)(7).ToString = "1" And Not prmackdt1.Rows(0)(9).ToString = "1" Then
                    current_regno = Trim(tregno.Text)
                    current_centre = prmackdt1.Rows(0)(3).ToString
                    current_program = prmackdt1.Rows(0)(4).ToString
                    current_feeplan = prmackdt1.Rows(0)(10).ToString
                    current_formdate = prmackdt1.Rows(0)(1).ToString
                    way = "Pending"
                    b3.Text = "Form acknowledgement issued on " & prmackdt1.Rows(0)(1).ToString.Substring(0, 11) & " prepare fee calculation sheet"
                    b3.Enabled = True
                    Me.Close()
                Else
                    b3.Text = "Form acknowledgement issued on " & prmackdt1.Rows(0)(1).ToString.Substring(0, 11) & " Waiting for Error correction."
                    b3.Enabled = False
                    Me.Close()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds the acknowledgement as one outer iTextSharp table, writes it to &lt;regno&gt;.pdf in
    ''' the temp folder and then opens it. Three lookups fill the student, program and centre text,
    ''' and two more fill the instrument rows and totals. If the first cell of any of these results
    ''' contains "Error", the method shows that text and stops before any file is written. The first
    ''' copy is followed by a 15-row spacer with a cut line, then by a second copy that adds the
    ''' same section tables again under its own heading. An empty lookup result leaves the matching
    ''' fields blank.
    ''' </summary>
    Sub generateFormAck(ByVal regno As Object, ByVal usname As Object)
        Dim mginum As String = ""
        Dim mgampt As String = ""
        Dim apndf As String
        Dim doc As Document
        Dim pdfPath As String = Path.GetTempPath()
        ' Any "file:\" text is removed from the path before the file name is appended to it.
        pdfPath = Replace(pdfPath, "file:\", "")
        Dim p(0) As SqlParameter
        Dim ackdt As New DataTable
        Dim comCell As PdfPCell
        Dim expCell As PdfPCell
        Dim tChk As PdfPCell
        Dim finall As String = "", ffath As String = "", mdname As String = ""
        Dim navendlon As Paragraph
        Dim hea As Integer = 0
        Dim namtp As New Phrase
        Dim namhdr As New Phrase
        p(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = regno

        ackdt = New DataTable
        ackdt = enrcheck("sp_checkenr9", p)
        ' Column 0 becomes the printed student name and column 1 the value under "Father /
        ' Guardian Name"; both are upper-cased when printed.
        If ackdt.Rows.Count > 0 Then
            If InStr(ackdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ackdt.Rows(0)(0).ToString)
                Exit Sub
            Else

                finall = ackdt.Rows(0)(0).ToString
                mginum = ackdt.Rows(0)(1).ToString
                ffath = ackdt.Rows(0)(2).ToString & " / " & ackdt.Rows(0)(3).ToString
            End If
        End If
        mdname = usname
        Dim doc1 As New Document()

        ' A single-column outer table at 90% of the page width; every section below is a nested
        ' table or cell added to it in printing order.
        Dim tcomInn As New pdf.PdfPTable(1)
        tcomInn.WidthPercentage = 90
        tcomInn.DefaultCell.BorderWidth = 0
        namhdr = New Phrase
        namtp = New Phrase
        tChk = New pdf.PdfPCell(namtp)

        Dim tInak As New pdf.PdfPTable(1)
        tInak.SetTotalWidth(New Single() {100})
        tInak.DefaultCell.BorderWidth = 0
        tInak.DefaultCell.BorderWidthLeft = 0
        tInak.DefaultCell.BorderWidthRight = 0
        tInak.DefaultCell.BorderWidthBottom = 0
        tInak.DefaultCell.BorderWidthTop = 0
        Dim tcimTitle() As String = {"Instruments Acknowledgement"}
        Dim tcimVal() As String = {""}
        ' One pass per title: a centred bold red heading cell, then an empty left-aligned cell
        ' beneath it.
        For hea = 0 To tcimTitle.Length - 1
            namhdr = New Phrase(tcimTitle(hea), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
            tChk = New pdf.PdfPCell(namhdr)
            tChk.Border = PdfPCell.NO_BORDER
            tChk.HorizontalAlignment = Element.ALIGN_CENTER
            tInak.AddCell(tChk)
            namtp = New Phrase(tcimVal(hea), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
            tChk = New pdf.PdfPCell(namtp)
            tChk.HorizontalAlignment = Element.ALIGN_LEFT
            tChk.Border = PdfPCell.NO_BORDER
            tInak.AddCell(tChk)
        Next
        tcomInn.AddCell(tInak)

        ' A second heading table with the same text, which starts the copy below the cut line.
        Dim tremInk As New pdf.PdfPTable(1)
        tremInk.SetTotalWidth(New Single() {100})
        Dim tinak1() As String = {"Instruments Acknowledgement"}
        Dim tfgak As String() = {""}

        ' The bound comes from tcimTitle, which has the same single entry as tinak1 and tfgak.
        For hea = 0 To tcimTitle.Length - 1
            namhdr = New Phrase(tinak1(hea), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
            tChk = New pdf.PdfPCell(namhdr)
            tChk.Border = PdfPCell.NO_BORDER
            tChk.HorizontalAlignment = Element.ALIGN_CENTER
            tremInk.AddCell(tChk)
            namtp = New Phrase(tfgak(hea), FontFactory.GetFont("calibri", 12, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.RED))
            tChk = New pdf.PdfPCell(namtp)
            tChk.HorizontalAlignment = Element.ALIGN_LEFT
            tChk.Border = PdfPCell.NO_BORDER
            tremInk.AddCell(tChk)
        Next

        mgampt = ""

        ' The one-slot array p is refilled for each lookup, so every call here sends exactly one
        ' parameter.
        p(0) = New SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@pc", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = tprogram.Text
        ackdt = New DataTable
        ' Looks up the program name for the entered program code; it is printed under "Program
        ' Requested".
        ackdt = enrcheck("sp_getprogram", p)
        If ackdt.Rows.Count > 0 Then
            If InStr(ackdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ackdt.Rows(0)(0).ToString)
                Exit Sub
            Else

                mgampt = ackdt.Rows(0)(0).ToString
            End If
        End If

        Dim mamt As String = ""
        p(0) = New SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@sc", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = tstudy.Text
        ackdt = New DataTable
        ' Looks up the centre name for the entered centre code; it is printed under "Study Centre
        ' Requested".
        ackdt = enrcheck("sp_getstudy", p)
        If ackdt.Rows.Count > 0 Then
            If InStr(ackdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ackdt.Rows(0)(0).ToString)
                Exit Sub
            Else

                mamt = ackdt.Rows(0)(0).ToString
            End If
        End If

        Dim tFormIntro As New pdf.PdfPTable(1)
        tFormIntro.SetTotalWidth(New Single() {100})
        tFormIntro.DefaultCell.BorderWidth = 0
        tFormIntro.DefaultCell.BorderWidthLeft = 0
        tFormIntro.DefaultCell.BorderWidthRight = 0
        tFormIntro.DefaultCell.BorderWidthBottom = 0
        tFormIntro.DefaultCell.BorderWidthTop = 0
        namtp = New Phrase("          This is an acknowledgement of the Enrollment Form with following details. ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        tChk.Border = PdfPCell.NO_BORDER
        tFormIntro.AddCell(tChk)
        tcomInn.AddCell(tFormIntro)

        ' Four relative column widths: the first row pairs the name with the registration number,
        ' and each later row has a label plus a value spanning three columns. That gives 4 + 3 ×
        ' (1 + 3) = 16 slots, or four full rows.
        Dim tCurd As New pdf.PdfPTable(4)
        tCurd.SetTotalWidth(New Single() {24, 37, 20, 19})
        Dim tcHead() As String = {"Name of the Student", "Registration Number", "Father / Guardian Name", "Program Requested", "Study Centre Requested"}
        Dim tCval(tcHead.Length - 1) As String

        tCval(0) = UCase(finall)
        tCval(1) = regno
        tCval(2) = UCase(mginum)
        tCval(3) = mgampt
        tCval(4) = mamt

        namtp = New Phrase(tcHead(0), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        tChk = New pdf.PdfPCell(namtp)
        tChk.VerticalAlignment = Element.ALIGN_MIDDLE
        tChk.Border = PdfPCell.NO_BORDER
        tChk.BorderWidthLeft = 0
        tChk.BorderWidthRight = 0
        ' Only the first row gets a top rule; every row gets a 0.25 bottom rule.
        tChk.BorderWidthTop = 0.25
        tChk.BorderWidthBottom = 0.25
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tCurd.AddCell(tChk)

        namtp = New Phrase(tCval(0), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        tChk = New pdf.PdfPCell(namtp)
        tChk.VerticalAlignment = Element.ALIGN_MIDDLE
        tChk.Border = PdfPCell.NO_BORDER
        tChk.BorderWidthLeft = 0
        tChk.BorderWidthRight = 0
        tChk.BorderWidthTop = 0.25
        tChk.BorderWidthBottom = 0.25
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tCurd.AddCell(tChk)

        namtp = New Phrase(tcHead(1), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
        tChk = New pdf.PdfPCell(namtp)
        tChk.VerticalAlignment = Element.ALIGN_MIDDLE
        tChk.Border = PdfPCell.NO_BORDER
        tChk.BorderWidthLeft = 0
        tChk.BorderWidthRight = 0
        tChk.BorderWidthTop = 0.25
        tChk.BorderWidthBottom = 0.25
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tCurd.AddCell(tChk)
        namtp = New Phrase(tCval(1), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        tChk = New pdf.PdfPCell(namtp)
        tChk.VerticalAlignment = Element.ALIGN_MIDDLE
        tChk.Border = PdfPCell.NO_BORDER
        tChk.BorderWidthLeft = 0
        tChk.BorderWidthRight = 0
        tChk.BorderWidthTop = 0.25
        tChk.BorderWidthBottom = 0.25
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tCurd.AddCell(tChk)

        ' Builds the rows for headings 2 to 4, each a label cell followed by a value cell that
        ' spans the other three columns.
        For hea = 2 To 4
            namtp = New Phrase(tcHead(hea), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
            tChk = New pdf.PdfPCell(namtp)
            tChk.VerticalAlignment = Element.ALIGN_MIDDLE
            tChk.Border = PdfPCell.NO_BORDER
            tChk.BorderWidthLeft = 0
            tChk.BorderWidthRight = 0
            tChk.BorderWidthTop = 0
            tChk.BorderWidthBottom = 0.25
            tChk.HorizontalAlignment = Element.ALIGN_LEFT
            tCurd.AddCell(tChk)
            namtp = New Phrase(tCval(hea), FontFactory.GetFont("calibri", 8, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
            tChk = New pdf.PdfPCell(namtp)
            tChk.VerticalAlignment = Element.ALIGN_MIDDLE
            tChk.Colspan = 3
            tChk.Border = PdfPCell.NO_BORDER
            tChk.BorderWidthLeft = 0
            tChk.BorderWidthRight = 0
            tChk.BorderWidthTop = 0
            tChk.BorderWidthBottom = 0.25
            tChk.HorizontalAlignment = Element.ALIGN_LEFT
            tCurd.AddCell(tChk)
        Next
        tcomInn.AddCell(tCurd)

        Dim tRstria As New pdf.PdfPTable(1)
        tRstria.SetTotalWidth(New Single() {100})
        namtp = New Phrase("Instrument Details", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tChk.Border = PdfPCell.NO_BORDER
        tRstria.AddCell(tChk)
        tcomInn.AddCell(tRstria)

        ' Five equal columns: the two outer ones stay empty and borderless, which centres the
        ' three boxed middle columns, Mode, No of Instruments and Value.
        Dim tgaf As New pdf.PdfPTable(5)
        tgaf.SetTotalWidth(New Single() {20, 20, 20, 20, 20})
        tgaf.HorizontalAlignment = Element.ALIGN_CENTER
        Dim tfp As String() = {"", "Mode", "No of Instruments", "Value", ""}
        For hea = 0 To 4
            If hea = 0 Or hea = 4 Then
                namtp = New Phrase(tfp(hea), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                tChk = New pdf.PdfPCell(namtp)
                tChk.Border = PdfPCell.NO_BORDER
                tChk.HorizontalAlignment = Element.ALIGN_CENTER
                tgaf.AddCell(tChk)
            Else
                namtp = New Phrase(tfp(hea), FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                tChk = New pdf.PdfPCell(namtp)
                tChk.Border = PdfPCell.NO_BORDER
                tChk.BorderWidthLeft = 0.25
                tChk.BorderWidthRight = 0.25
                tChk.BorderWidthTop = 0.25
                tChk.BorderWidthBottom = 0.25
                tChk.HorizontalAlignment = Element.ALIGN_CENTER
                tgaf.AddCell(tChk)
            End If
        Next

        p(0) = New SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = regno
        ackdt = New DataTable
        ackdt = enrcheck("sp_pendingcollection2", p)

        If ackdt.Rows.Count > 0 Then
            If InStr(ackdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ackdt.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim ck As Short
                ' Adds one table row per sp_pendingcollection2 row.
                For ck = 0 To ackdt.Rows.Count - 1
                    For hea = 0 To 4
                        If hea = 0 Or hea = 4 Then
                            namtp = New Phrase("", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                            tChk = New pdf.PdfPCell(namtp)
                            tChk.Border = PdfPCell.NO_BORDER
                            tChk.HorizontalAlignment = Element.ALIGN_CENTER
                            tgaf.AddCell(tChk)
                        Else
                            If hea = 1 Then
                                ' hea - 1 maps cell 1 to column 0, cell 2 to column 1 and cell 3
                                ' to column 2, printed in black, blue and red.
                                namtp = New Phrase(ackdt.Rows(ck)(hea - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                            ElseIf hea = 2 Then
                                namtp = New Phrase(ackdt.Rows(ck)(hea - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                            ElseIf hea = 3 Then
                                namtp = New Phrase(ackdt.Rows(ck)(hea - 1).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                            End If
                            tChk = New pdf.PdfPCell(namtp)
                            tChk.Border = PdfPCell.NO_BORDER
                            tChk.BorderWidthLeft = 0.25
                            tChk.BorderWidthRight = 0.25
                            tChk.BorderWidthTop = 0.25
                            tChk.BorderWidthBottom = 0.25
                            tChk.HorizontalAlignment = Element.ALIGN_CENTER
                            tgaf.AddCell(tChk)
                        End If
                    Next
                Next
            End If
        End If
        p(0) = New SqlClient.SqlParameter
        p(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = regno
        ackdt = New DataTable
        ackdt = enrcheck("sp_pendingcollection3", p)

        If ackdt.Rows.Count > 0 Then
            If InStr(ackdt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(ackdt.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim ck As Short

                ' Builds the totals row: cell 1 holds the label, and cells 2 and 3 take columns 0
                ' and 1 of the first sp_pendingcollection3 row (ck - 2), under the count and value
                ' headings.
                For ck = 0 To 4
                    If ck = 0 Or ck = 4 Then
                        namtp = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                        tChk = New pdf.PdfPCell(namtp)
                        tChk.Border = PdfPCell.NO_BORDER
                        tChk.HorizontalAlignment = Element.ALIGN_CENTER
                        tgaf.AddCell(tChk)
                    Else
                        If ck = 1 Then
                            namtp = New Phrase("Total", FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLACK))
                            tChk = New pdf.PdfPCell(namtp)
                            tChk.BorderWidthLeft = 0.25
                            tChk.BorderWidthRight = 0.25
                            tChk.BorderWidthTop = 0.25
                            tChk.BorderWidthBottom = 0.25
                            tChk.HorizontalAlignment = Element.ALIGN_CENTER
                            tgaf.AddCell(tChk)
                        Else
                            If ck = 2 Then
                                namtp = New Phrase(ackdt.Rows(0)(ck - 2).ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.BLUE))
                            ElseIf ck = 3 Then
                                namtp = New Phrase(ackdt.Rows(0)(ck - 2).ToString.ToString, FontFactory.GetFont("calibri", 9, iTextSharp.text.Font.BOLD, iTextSharp.text.Color.RED))
                            End If

                            tChk = New pdf.PdfPCell(namtp)
                            tChk.BorderWidthLeft = 0.25
                            tChk.BorderWidthRight = 0.25
                            tChk.BorderWidthTop = 0.25
                            tChk.BorderWidthBottom = 0.25
                            tChk.HorizontalAlignment = Element.ALIGN_CENTER
                            tgaf.AddCell(tChk)
                        End If
                    End If
                Next
            End If
        End If
        ' tgaf now holds the heading row, one row per instrument and the totals row.
        tcomInn.AddCell(tgaf)

        ' The closing notice is a justified paragraph, added as a borderless cell with 10 points
        ' of top padding.
        navendlon = New Paragraph("          The enrollment form will be scrutinised and if everything is found correct, the enrollment report will be emailed within 7 working days. SOLRENOR reserves the right to REJECT this enrollment form if any deficiency reported by the SOLRENOR officer is not fulfilled by the student/parent within 3 days of intimation. Further the receipt shall be issued post realisation of the instruments.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        navendlon.Alignment = Element.ALIGN_JUSTIFIED

        comCell = New PdfPCell(navendlon)
        comCell.Colspan = 0
        comCell.PaddingTop = 10
        comCell.Border = PdfPCell.NO_BORDER
        comCell.HorizontalAlignment = Element.ALIGN_JUSTIFIED
        comCell.SetLeading(15, 0)
        navendlon.SetLeading(25, 0)
        tcomInn.AddCell(comCell)
        navendlon = New Paragraph("          Please verify the Name of the Student and other details printed here. In case of any discrepancy report it to the Admission Officer immediately and insist to issue a corrected Acknowledgement.", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        expCell = New PdfPCell(navendlon)
        tcomInn.AddCell(expCell)

        ' Two columns: the first row holds the date-time stamp and the signing text, four empty
        ' cells make two blank rows, and a last row holds an empty cell and "Issued by" with the
        ' user name, eight cells in all.
        Dim tao As New pdf.PdfPTable(2)
        tao.SetTotalWidth(New Single() {50, 50})
        ' The timestamp is taken when the document is built, and MMM uses the current culture's
        ' month abbreviation.
        namtp = New Phrase("Date : " & Convert.ToDateTime(Now()).ToString("dd MMM yyyy HH:mm"), FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_LEFT
        tChk.Border = PdfPCell.NO_BORDER
        tChk.SetLeading(20, 0)
        tao.AddCell(tChk)
        namtp = New Phrase("For SOLRENOR          ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_RIGHT
        tChk.Border = PdfPCell.NO_BORDER
        tChk.SetLeading(10, 0)
        tao.AddCell(tChk)

        For hea = 1 To 4
            namtp = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
            tChk.FixedHeight = 150
            tChk = New pdf.PdfPCell(namtp)
            tChk.HorizontalAlignment = Element.ALIGN_RIGHT
            tChk.Border = PdfPCell.NO_BORDER
            tao.AddCell(tChk)
        Next

        namtp = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_RIGHT
        tChk.Border = PdfPCell.NO_BORDER
        tao.AddCell(tChk)
        namtp = New Phrase("Issued by " + mdname + "       ", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
        tChk.FixedHeight = 150
        tChk = New pdf.PdfPCell(namtp)
        tChk.HorizontalAlignment = Element.ALIGN_RIGHT
        tChk.Border = PdfPCell.NO_BORDER
        tChk.SetLeading(40, 0)
        tao.AddCell(tChk)
        tcomInn.AddCell(tao)
        ' Fifteen single-cell rows; index 7 holds the cut line, leaving seven empty rows above it
        ' and seven below.
        Dim tdu As New pdf.PdfPTable(1)
        tdu.SetTotalWidth(New Single() {100})
        For hea = 0 To 14
            If hea = 7 Then
                namtp = New Phrase("- - - - - - - - - - - - - - - - - - - - - - - - - - - - - -   Please cut here   - - - - - - - - - - - - - - - - - - - - - - - - - - - - - -", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                tChk.FixedHeight = 150
                tChk = New pdf.PdfPCell(namtp)
                tChk.HorizontalAlignment = Element.ALIGN_CENTER
                tChk.Border = PdfPCell.NO_BORDER
                tdu.AddCell(tChk)
            Else
                namtp = New Phrase("", FontFactory.GetFont("calibri", 10, iTextSharp.text.Font.NORMAL, iTextSharp.text.Color.BLACK))
                tChk.FixedHeight = 150
                tChk = New pdf.PdfPCell(namtp)
                tChk.HorizontalAlignment = Element.ALIGN_JUSTIFIED
                tChk.Border = PdfPCell.NO_BORDER
                tdu.AddCell(tChk)
            End If
        Next

        ' The second copy follows the cut in the same order as the first, with tremInk as its
        ' heading.
        tcomInn.AddCell(tdu)
        tcomInn.AddCell(tremInk)
        tcomInn.AddCell(tFormIntro)
        tcomInn.AddCell(tCurd)
        tcomInn.AddCell(tRstria)
        tcomInn.AddCell(tgaf)
        tcomInn.AddCell(comCell)
        tcomInn.AddCell(expCell)
        tcomInn.AddCell(tao)
        ' File.Create replaces an existing file of the same name, so printing the same regno again
        ' overwrites the earlier PDF.
        apndf = pdfPath & regno & ".pdf"
        Using os As System.IO.FileStream = File.Create(apndf)
            doc = New Document()
            ' The writer is tied to the stream, and doc.Close completes the PDF before the Using
            ' block disposes of the stream.
            PdfWriter.GetInstance(doc, os)
            doc.Open()
            doc.Add(tcomInn)
            doc.Close()
        End Using
        ' Starts a process on the PDF path so that the finished file is opened.
        Dim myProcess As System.Diagnostics.Process = New System.Diagnostics.Process()
        myProcess.StartInfo.FileName = apndf
        myProcess.StartInfo.CreateNoWindow = True
        myProcess.Start()
    End Sub
    ''' <summary>
    ''' Saves the pending entry in a chain, where each step runs only if the first cell of the
    ''' previous result lacks "Error": sp_insertpendingenr, then sp_insertpendingenrs1 with the
    ''' instrument counts, then sp_pendingstatusinsert with e_error and e_exception. The first cell
    ''' of that last result becomes the status id. The id is then sent to per-area insert
    ''' procedures, chosen by words in the reason and by markers in e_error. An "Error" result shows
    ''' its text and stops the chain, and an empty result table ends it with no message.
    ''' </summary>
    Private Sub creatependingentry()
        Dim tfpChk As DataTable
        Dim endTrack As Short = 0
        Dim p() As SqlParameter


        ReDim p(9)
        p(0) = New SqlParameter("@regno", SqlDbType.VarChar, 25)
        p(0).Direction = ParameterDirection.Input
        p(0).Value = Trim(tregno.Text).ToString

        p(1) = New SqlParameter("@centre", SqlDbType.VarChar, 10)
        p(1).Direction = ParameterDirection.Input
        ' Only the first two characters of the centre text and the first four of the program text
        ' are sent, so shorter text makes Substring throw; for example, a centre text of "1234"
        ' sends "12".
        p(1).Value = tstudy.Text.ToString.Substring(0, 2)

        p(2) = New SqlParameter("@program", SqlDbType.VarChar, 10)
        p(2).Direction = ParameterDirection.Input
        p(2).Value = tprogram.Text.ToString.Substring(0, 4)

        p(3) = New SqlParameter("@feeplan", SqlDbType.VarChar, 200)
        p(3).Direction = ParameterDirection.Input
        p(3).Value = cmbfp.Text
        ' Split always returns at least one part, so the fee plan sent is the text before the
        ' first "#": "PLAN#FP1X3#" sends "PLAN", and a blank selection sends an empty string.
        Dim fparr() As String = cmbfp.Text.Split("#")
        If fparr.Length > 0 Then
            p(3).Value = fparr(0)
        Else
            p(3).Value = cmbfp.Text
        End If

        p(4) = New SqlParameter("@inscollected", SqlDbType.Int)
        p(4).Direction = ParameterDirection.Input
        ' Instruments collected is the DD count plus the PDC count, and @amount below adds their
        ' values the same way; Val counts a blank box as 0.
        p(4).Value = Val(t_ndds.Text) + Val(t_npdcs.Text)

        p(5) = New SqlParameter("@raiser", SqlDbType.VarChar, 50)
        p(5).Direction = ParameterDirection.Input
        p(5).Value = tuser.Text

        p(6) = New SqlParameter("@remark", SqlDbType.VarChar, 1000)
        p(6).Direction = ParameterDirection.Input
        p(6).Value = tremark.Text

        p(7) = New SqlParameter("@amount", SqlDbType.BigInt)
        p(7).Direction = ParameterDirection.Input
        p(7).Value = Val(t_vdds.Text) + Val(t_vpdcs.Text)

        p(8) = New SqlParameter("@reason", SqlDbType.VarChar, 500)
        p(8).Direction = ParameterDirection.Input
        ' Reason and remark are joined by a comma, so a blank reason gives a leading comma.
        p(8).Value = cmbreason.Text & "," & treason.Text

        p(9) = New SqlParameter("@say", SqlDbType.VarChar, 10)
        p(9).Direction = ParameterDirection.Input
        ' Taken straight from cmbay, which Button1_Click has already required to be non-empty.
        p(9).Value = cmbay.Text
        tfpChk = New DataTable
        tfpChk = enrcheck("sp_insertpendingenr", p)
        If tfpChk.Rows.Count > 0 Then
            If InStr(tfpChk.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(tfpChk.Rows(0)(0).ToString)
                Exit Sub
            Else
                Dim pr3(5) As SqlParameter
                pr3(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                pr3(0).Direction = ParameterDirection.Input
                pr3(0).Value = Trim(tregno.Text).ToString
                pr3(1) = New SqlClient.SqlParameter("@ndds", SqlDbType.Int)
                pr3(1).Direction = ParameterDirection.Input
                pr3(1).Value = Val(t_ndds.Text)
                pr3(2) = New SqlClient.SqlParameter("@ddvalue", SqlDbType.BigInt)
                pr3(2).Direction = ParameterDirection.Input
                pr3(2).Value = Val(t_vdds.Text)
                pr3(3) = New SqlClient.SqlParameter("@npdcs", SqlDbType.Int)
                pr3(3).Direction = ParameterDirection.Input
                pr3(3).Value = Val(t_npdcs.Text)
                pr3(4) = New SqlClient.SqlParameter("@pdcvalue", SqlDbType.BigInt)
                pr3(4).Direction = ParameterDirection.Input
                pr3(4).Value = Val(t_vpdcs.Text)

                pr3(5) = New SqlClient.SqlParameter("@formcollectedon", SqlDbType.VarChar, 20)
                pr3(5).Direction = ParameterDirection.Input
                ' tform.Text is parsed under the current culture and sent again as yyyy-MM-dd.
                pr3(5).Value = Convert.ToDateTime(tform.Text).ToString("yyyy-MM-dd")

                Dim tfpChk3 As DataTable
                tfpChk3 = New DataTable
                tfpChk3 = enrcheck("sp_insertpendingenrs1", pr3)
                If tfpChk3.Rows.Count > 0 Then
                    If InStr(tfpChk3.Rows(0)(0).ToString, "Error") > 0 Then
                        MsgBox(tfpChk3.Rows(0)(0).ToString)
                        Exit Sub
                    Else
                        Dim pr2(4) As SqlParameter
                        pr2(0) = New SqlClient.SqlParameter("@regno", SqlDbType.VarChar, 25)
                        pr2(0).Direction = ParameterDirection.Input
                        pr2(0).Value = Trim(tregno.Text).ToString
                        pr2(1) = New SqlClient.SqlParameter("@raisedby", SqlDbType.VarChar, 50)
                        pr2(1).Direction = ParameterDirection.Input
                        ' The status row records DEFAULTUSER as the raiser, while @raiser above
                        ' used tuser.Text.
                        pr2(1).Value = DEFAULTUSER
                        pr2(2) = New SqlClient.SqlParameter("@errorcode", SqlDbType.VarChar, 1000)
                        pr2(2).Direction = ParameterDirection.Input
                        pr2(2).Value = e_error
                        pr2(3) = New SqlClient.SqlParameter("@exceptioncode", SqlDbType.VarChar, 1000)
                        pr2(3).Direction = ParameterDirection.Input
                        pr2(3).Value = e_exception
                        pr2(4) = New SqlClient.SqlParameter("@raiserremark", SqlDbType.VarChar, 500)
                        pr2(4).Direction = ParameterDirection.Input
                        pr2(4).Value = cmbreason.Text & "," & treason.Text
                        Dim tfpChk2 As DataTable
                        tfpChk2 = New DataTable
                        tfpChk2 = enrcheck("sp_pendingstatusinsert", pr2)

                        If tfpChk2.Rows.Count > 0 Then
                            If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                MsgBox(tfpChk2.Rows(0)(0).ToString)
                                Exit Sub
                            Else
                                Dim regErrCount As Integer = 0
                                ' Val gives 0 for a non-numeric first cell, and that 0 becomes the
                                ' status id sent below.
                                Dim statusid As Double = Val(tfpChk2.Rows(0)(0).ToString)
                                Dim p4(0) As SqlParameter
                                ' Each word is tested on its own, so one reason can queue several
                                ' inserts; regErrCount records them as bits 1, 2, 4 and 8, with
                                ' "Test" and "Scholarship" sharing bit 2.
                                If Not cmbreason.Text = "" Then
                                    If InStr(cmbreason.Text, "Registration") > 0 Then
                                        regErrCount = regErrCount + 1
                                        endTrack = endTrack + 1
                                        p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                        p4(0).Direction = ParameterDirection.Input
                                        p4(0).Value = statusid
                                        tfpChk2 = enrcheck("sp_pendingadmininsert", p4)
                                        ' Only the first cell of the returned table is checked for
                                        ' "Error".
                                        If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                            MsgBox("Error inserting admin table")
                                            Exit Sub
                                        End If
                                    End If
                                    If InStr(cmbreason.Text, "Test") > 0 Or InStr(cmbreason.Text, "Scholarship") > 0 Then
                                        regErrCount = regErrCount + 2
                                        endTrack = endTrack + 1
                                        p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                        p4(0).Direction = ParameterDirection.Input
                                        p4(0).Value = statusid
                                        tfpChk2 = enrcheck("sp_pendingetminsert", p4)
                                        If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                            MsgBox("Error inserting ETM table")
                                            Exit Sub
                                        End If
                                    End If
                                    If InStr(cmbreason.Text, "Feeplan") > 0 Then
                                        regErrCount = regErrCount + 4
                                        endTrack = endTrack + 1
                                        p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                        p4(0).Direction = ParameterDirection.Input
                                        p4(0).Value = statusid
                                        tfpChk2 = enrcheck("sp_pendingefminsert", p4)
                                        If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                            MsgBox("Error inserting EFM table")
                                            Exit Sub
                                        End If
                                    End If
                                    If InStr(cmbreason.Text, "Schedule") > 0 Then
                                        regErrCount = regErrCount + 8
                                        endTrack = endTrack + 1
                                        p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                        p4(0).Direction = ParameterDirection.Input
                                        p4(0).Value = statusid
                                        tfpChk2 = enrcheck("sp_pendingesminsert", p4)
                                        If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                            MsgBox("Error inserting ESM table")
                                            Exit Sub
                                        End If
                                    End If
                                End If

                                ' An "ESNF" marker queues the schedule insert only when bit 8 is
                                ' clear. Since regErrCount is at most 15, "< 8" means no
                                ' "Schedule" reason has already queued it.
                                If InStr(e_error, "ESNF") > 0 And regErrCount < 8 Then
                                    endTrack = endTrack + 1
                                    p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                    p4(0).Direction = ParameterDirection.Input
                                    p4(0).Value = statusid
                                    tfpChk2 = enrcheck("sp_pendingesminsert", p4)
                                    If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                        MsgBox("Error inserting EFM table")
                                        Exit Sub
                                    End If
                                End If
                                ' The eight excluded values are exactly those with bit 2 set, so
                                ' "TRNF" queues the test insert only if no "Test" or "Scholarship"
                                ' reason has already done so. For example, "Test" plus "Feeplan"
                                ' gives 2 + 4 = 6, which is excluded.
                                If InStr(e_error, "TRNF") > 0 And (Not regErrCount = 2 And Not regErrCount = 3 And Not regErrCount = 6 And Not regErrCount = 7 And Not regErrCount = 10 And Not regErrCount = 11 And Not regErrCount = 14 And Not regErrCount = 15) Then
                                    endTrack = endTrack + 1
                                    p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                    p4(0).Direction = ParameterDirection.Input
                                    p4(0).Value = statusid
                                    tfpChk2 = enrcheck("sp_pendingetminsert", p4)
                                    If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                        MsgBox("Error inserting ETM table")
                                        Exit Sub
                                    End If
                                End If
                                ' Here the excluded values are those with bit 4 set, so "FPNF"
                                ' queues the fee-plan insert only when there is no "Feeplan"
                                ' reason. With "Registration" alone, regErrCount is 1 and the
                                ' insert runs.
                                If InStr(e_error, "FPNF") > 0 And (Not regErrCount = 4 And Not regErrCount = 5 And Not regErrCount = 6 And Not regErrCount = 7 And Not regErrCount = 12 And Not regErrCount = 13 And Not regErrCount = 14 And Not regErrCount = 15) Then
                                    endTrack = endTrack + 1
                                    p4(0) = New SqlParameter("@statusid", SqlDbType.BigInt)
                                    p4(0).Direction = ParameterDirection.Input
                                    p4(0).Value = statusid
                                    tfpChk2 = enrcheck("sp_pendingefminsert", p4)
                                    If InStr(tfpChk2.Rows(0)(0).ToString, "Error") > 0 Then
                                        MsgBox("Error inserting ETM table")
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If

                    End If
                End If
            End If
        End If
    End Sub



    ''' <summary>
    ''' Runs on every value change. It sets the value to its date alone (yyyy-MM-dd) and appends
    ''' "DEL&lt;days&gt;," to e_exception, where days runs from the form date to today. Within the
    ''' Load limits that is 0 or 1; for example, yesterday adds "DEL1,". Every change appends again,
    ''' so changing the date back and forth leaves several markers.
    ''' </summary>
    Private Sub tform_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tform.ValueChanged
        Dim moditydate As String = Convert.ToDateTime(tform.Value).ToString("yyyy-MM-dd")
        Dim ds As Long = DateDiff(DateInterval.Day, tform.Value, Today)
        tform.Value = Convert.ToDateTime(moditydate)
        ' These markers stay in e_exception until creatependingentry sends the whole string as
        ' @exceptioncode.
        e_exception = e_exception & "DEL" & ds & ","
        ' tremark shows e_error rather than e_exception, so the marker just added is not
        ' displayed.
        tremark.Text = e_error
    End Sub
    Private Sub cmbreason_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbreason.SelectedIndexChanged

    End Sub
End Class

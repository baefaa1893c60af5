' Loads the lookup data and checks the inputs of the registration form. Four school lookups run
' stored procedures through OpenConnection4 and CloseConnection and return a DataTable.
' RegNrl_Load resets the inputs with clearvalues, then fills autocomplete sources from the city
' and school lookups and the bank combo box from getsdata. checkinputs validates the form in a
' fixed order and returns the first error message or an empty string, setting v_sex and v_dob on
' the way. eligibilitycheck and createregno query the server with a schedule id to get an
' eligibility answer and to build a registration number.
Imports System.Data.SqlClient
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports System.ComponentModel


Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the rows of sp_getschoolcity. RegNrl_Load reads column 0 of each row as a city
    ''' suggestion for FTSch.
    ''' </summary>
    Private Function loadschoolcity() As DataTable
        Dim adp As SqlDataAdapter
        Dim tdatatable As New DataTable
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand("sp_getschoolcity")
        cmd.CommandType = CommandType.StoredProcedure
        adp = New SqlDataAdapter(cmd)

        ' The connection is attached after the adapter is built. CloseConnection below still runs
        ' when Fill fails, because the Catch handles the error without rethrowing.
        cmd.Connection = OpenConnection4()
        Try
            ' If Fill fails, the error is shown and the table gets an empty "desc" column with
            ' no rows.
            adp.Fill(tdatatable)
        Catch ex As Exception
            tdatatable.Columns.Add("desc", Type.GetType("System.String"))
            MsgBox("Error " & ex.Message)
        End Try
        CloseConnection(cmd.Connection)
        Return tdatatable
    End Function
    ''' <summary>
    ''' Looks up school rows for a city and pin code through sp_getschoolname, using NVarChar
    ''' parameters of size 200 and 10.
    ''' </summary>
    Private Function loadschoolname(ByVal scity As Object, ByVal spin As Object) As DataTable
        Dim adp As SqlDataAdapter
        Dim tdatatable As New DataTable
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand("sp_getschoolname")
        cmd.CommandType = CommandType.StoredProcedure
        Dim param1 As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        param1.Direction = ParameterDirection.Input
        param1.Value = scity
        Dim param2 As New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        param2.Direction = ParameterDirection.Input
        param2.Value = spin
        cmd.Parameters.Clear()
        cmd.Parameters.Add(param1)
        cmd.Parameters.Add(param2)

        adp = New SqlDataAdapter(cmd)

        cmd.Connection = OpenConnection4()
        Try
            adp.Fill(tdatatable)
        Catch ex As Exception
            ' On failure the table holds one row whose "desc" cell is the full exception text. A
            ' caller reading column 0 therefore gets that text as a result rather than an empty
            ' table, and unlike loadschoolcity no message box is shown.
            tdatatable.Columns.Add("desc", Type.GetType("System.String"))
            tdatatable.Rows.Add(New Object() {"Error " & ex.ToString})
        End Try
        CloseConnection(cmd.Connection)
        Return tdatatable
    End Function
    ''' <summary>
    ''' Same shape as loadschoolname but keyed by city and school name through sp_getschoolname1.
    ''' RegNrl_Load uses column 0 of each returned row as pin suggestions.
    ''' </summary>
    Private Function loadschoolname1(ByVal scity As Object, ByVal school As Object) As DataTable
        Dim adp As SqlDataAdapter
        Dim tdatatable As New DataTable
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand("sp_getschoolname1")
        cmd.CommandType = CommandType.StoredProcedure
        Dim param1 As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        param1.Direction = ParameterDirection.Input
        param1.Value = scity
        Dim param2 As New SqlParameter("@school", SqlDbType.NVarChar, 200)
        param2.Direction = ParameterDirection.Input
        param2.Value = school
        cmd.Parameters.Clear()
        cmd.Parameters.Add(param1)
        cmd.Parameters.Add(param2)

        adp = New SqlDataAdapter(cmd)

        cmd.Connection = OpenConnection4()
        Try
            adp.Fill(tdatatable)
        Catch ex As Exception
            ' On failure the message is shown and an empty "desc" table is returned, so the
            ' load-time suggestion list stays empty.
            tdatatable.Columns.Add("desc", Type.GetType("System.String"))
            MsgBox("Error " & ex.Message)
        End Try
        CloseConnection(cmd.Connection)
        Return tdatatable
    End Function
    ''' <summary>
    ''' Resolves school rows from city, pin and school name together. Errors come back as a single
    ''' text row, as in loadschoolname.
    ''' </summary>
    Private Function loadschoolid(ByVal scity As Object, ByVal sp As Object, ByVal school As Object) As DataTable
        Dim adp As SqlDataAdapter
        Dim tdatatable As New DataTable
        Dim cmd As SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand("sp_getschoolid")
        cmd.CommandType = CommandType.StoredProcedure
        Dim param1 As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        param1.Direction = ParameterDirection.Input
        param1.Value = scity
        Dim param3 As New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        param3.Direction = ParameterDirection.Input
        param3.Value = sp
        Dim param4 As New SqlParameter("@school", SqlDbType.NVarChar, 200)
        param4.Direction = ParameterDirection.Input
        param4.Value = school
        cmd.Parameters.Clear()
        cmd.Parameters.Add(param1)
        cmd.Parameters.Add(param3)
        cmd.Parameters.Add(param4)

        adp = New SqlDataAdapter(cmd)

        cmd.Connection = OpenConnection4()
        Try
            adp.Fill(tdatatable)
        Catch ex As Exception
            tdatatable.Columns.Add("desc", Type.GetType("System.String"))
            tdatatable.Rows.Add(New Object() {"Error " & ex.ToString})
        End Try
        CloseConnection(cmd.Connection)
        Return tdatatable
    End Function
    ''' <summary>
    ''' Fills the combo's autocomplete source with each item twice: the whole item and the part
    ''' after its colon.
    ''' </summary>
    Private Sub loadMyCoolAutoCompleteList(ByVal selectedComboBox As System.Windows.Forms.ComboBox)
        With selectedComboBox
            .AutoCompleteCustomSource.Clear()
            For Each item As String In selectedComboBox.Items
                .AutoCompleteCustomSource.Add(item)
                'here I am cutting first vin number from actual item and adding it to autocomplete data
                Dim tval As String
                ' The suffix skips the colon and one more character. For example, in "K9: Blue"
                ' the colon is at index 2, so the suffix starts at index 4 and gives "Blue". An
                ' item with no colon gets IndexOf -1 and keeps everything from index 1.
                tval = item.Substring((item.IndexOf(":")) + 2)
                .AutoCompleteCustomSource.Add(tval)
            Next
        End With
    End Sub
    ''' <summary>
    ''' Validating handler that replaces a typed suffix with the full matching item, so the combo
    ''' text ends up in the item's full form.
    ''' </summary>
    Private Sub cmb_Validating(ByVal sender As Object, ByVal e As CancelEventArgs)
        Dim selectedComboBox As System.Windows.Forms.ComboBox = DirectCast(sender, System.Windows.Forms.ComboBox)
        ' select the first item in the combo box that matches the vin number in the comboboxs text
        For Each item1 As String In selectedComboBox.Items
            Dim tval As String
            tval = item1.Substring((item1.IndexOf(":")) + 2)
            ' The comparison is exact and case-sensitive, and the first matching item wins when
            ' several share the same suffix.
            If tval = selectedComboBox.Text Then
                selectedComboBox.Text = item1
                Exit For
            End If

        Next
    End Sub

    ''' <summary>
    ''' Resets the form's inputs and related form-level values between registrations.
    ''' </summary>
    Private Sub clearvalues()
        rbfresh.Checked = False
        rbregistered.Checked = False
        rbenroled.Checked = False
        ssearch.Text = ""
        sname1.Text = ""
        sname2.Text = ""
        sname3.Text = ""
        fname1.Text = ""
        fname2.Text = ""
        fname3.Text = ""
        tformno.Text = ""

        mname1.Text = ""
        mname2.Text = ""
        mname3.Text = ""
        cal1.Text = ""
        cal2.Text = ""
        cacity.Text = ""
        cmbstate.Text = ""
        capin.Text = ""
        cmbCountry.Text = ""
        cbschool.Checked = False
        cbzero.Checked = False
        Zreason.Text = ""
        ' Zreason is disabled again, so it stays unusable until other code enables it.
        Zreason.Enabled = False
        cbbd.Checked = False
        ssearch.Enabled = False
        testfee.Text = ""
        rbcash.Checked = False
        rbdd.Checked = False
        rbCard.Checked = False
        insno.Text = ""
        ' The "ddMMyyyy" placeholder is restored rather than blanked. checkinputs treats that
        ' exact text in tdob as no date entered.
        insdated.Text = "ddMMyyyy"
        cbank.Text = ""

        cmobile.Text = ""
        fmobile.Text = ""
        mmobile.Text = ""
        cmail.Text = ""
        fmail.Text = ""
        mmail.Text = ""
        rbpmob1.Checked = False
        rbpmob2.Checked = False
        rbpmob3.Checked = False
        rbpmail1.Checked = False
        rbpmail2.Checked = False
        rbpmail3.Checked = False
        t_remark = ""
        v_dob = ""
        tdob.Text = "ddMMyyyy"
        v_sex = False
        rbmale.Checked = False
        rbfmale.Checked = False
        rbcash.Checked = False
        rbdd.Checked = False
        rbWallet.Checked = False
        rbpaytm.Checked = False

        ' Paytmid and NEFTid are form-level values, not controls, so they have to be cleared here
        ' separately from the text boxes.
        Paytmid = ""
        NEFTid = ""
        Button5.Enabled = False

        tAdhaar.Text = ""

    End Sub

    ''' <summary>
    ''' Asks sp_checkeligibilityN about the current schedule, class and year, and returns the first
    ''' cell of the first result row as text.
    ''' </summary>
    Private Function eligibilitycheck() As String
        Dim adp As SqlDataAdapter
        Dim tdatatable As New DataTable
        Dim cmd As SqlClient.SqlCommand

        cmd = New SqlClient.SqlCommand("sp_checkeligibilityN")
        cmd.CommandType = CommandType.StoredProcedure
        Dim param1 As New SqlParameter("@schid", SqlDbType.BigInt)
        param1.Direction = ParameterDirection.Input
        param1.Value = v_scheduleid
        cmd.Parameters.Clear()
        cmd.Parameters.Add(param1)

        Dim param2 As New SqlParameter("@class", SqlDbType.Int)
        param2.Direction = ParameterDirection.Input
        ' Val reads the leading number of the class box, so "10th" becomes 10 and non-numeric text
        ' becomes 0.
        param2.Value = Val(tclass.Text)
        cmd.Parameters.Add(param2)

        Dim param3 As New SqlParameter("@ay", SqlDbType.Int)
        param3.Direction = ParameterDirection.Input
        ' Only the first four characters of finday's text are sent as @ay.
        param3.Value = finday.ToString.Substring(0, 4)
        cmd.Parameters.Add(param3)

        adp = New SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection4()
        Try
            adp.Fill(tdatatable)
        Catch ex As Exception
            tdatatable.Columns.Add("desc", Type.GetType("System.String"))
            ' On failure the returned string is this "Error ..." text, so a caller has to tell it
            ' apart from a real answer.
            tdatatable.Rows.Add(New Object() {"Error " & ex.ToString})
        End Try
        CloseConnection(cmd.Connection)
        Return tdatatable.Rows(0)(0).ToString
    End Function
    ''' <summary>
    ''' Form load: resets the registration state, fills defaults from shared values and builds
    ''' autocomplete lists from the database.
    ''' </summary>
    Private Sub RegNrl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Panel4.Width = 25
        Panel3.Width = 10
        v_schoolid = ""
        v_pcode = ""
        v_tccode = ""
        v_tdate = ""
        v_rstatus = ""
        v_rtype = ""
        v_scheduleid = 0
        v_testtype = ""
        v_changed = False
        v_fchanged = False
        clearvalues()
        Label9.Text = "Class in AY " & finday()
        sregcentre.Text = DEFAULTRCCODE
        v_stregno = STRNO
        ' Takes the user name shown in the Home menu and removes the "Logged in as " prefix, so
        ' "Logged in as clerk1" becomes "clerk1".
        tregby.Text = Replace(Home.UserToolStripMenuItem.Text, "Logged in as ", "")
        namelstcnt = 0
        Dim dttable As New DataTable
        Dim tcombolist As List(Of String)

        ' namelstcnt was set to 0 just above, so this block runs on each load.
        If namelstcnt = 0 Then
            namelstcnt = 1

            'STUDENT
            tcombolist = New List(Of String)
            Dim MySource As AutoCompleteStringCollection = New AutoCompleteStringCollection()
            tcombolist = New List(Of String)
            tcombolist.Clear()
            ' If the query fails, the error is shown and no city suggestions are added.
            dttable = loadschoolcity()
            If dttable.Rows.Count > 0 Then
                For p As Object = 0 To dttable.Rows.Count - 1
                    tcombolist.Add(dttable.Rows(p).Item(0).ToString)
                Next
            End If
            MySource.AddRange(tcombolist.ToArray())
            ' Setting the collection, CustomSource and SuggestAppend together makes FTSch suggest
            ' and complete from the city list.
            FTSch.AutoCompleteCustomSource = MySource
            FTSch.AutoCompleteSource = AutoCompleteSource.CustomSource
            FTSch.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End If


        ' MySource2, pinlst, MySource3 and snlst are form-level fields, so other code on the form
        ' can reach these lists after load.
        MySource2 = New AutoCompleteStringCollection()
        pinlst = New List(Of String)
        pinlst.Clear()
        dttable = New DataTable
        dttable = loadschoolname1("", "")
        If dttable.Rows.Count > 0 Then
            For p As Object = 0 To dttable.Rows.Count - 1
                pinlst.Add(dttable.Rows(p).Item(0).ToString)
            Next
        End If
        MySource2.AddRange(pinlst.ToArray())
        spin.AutoCompleteCustomSource = MySource2
        spin.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        spin.AutoCompleteSource = AutoCompleteSource.CustomSource


        MySource3 = New AutoCompleteStringCollection()
        snlst = New List(Of String)
        snlst.Clear()
        dttable = New DataTable
        ' FTSchN starts with a single empty suggestion, and its list is not filled with data here.
        snlst.Add("")
        MySource3.AddRange(snlst.ToArray())
        FTSchN.AutoCompleteCustomSource = MySource3
        FTSchN.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        FTSchN.AutoCompleteSource = AutoCompleteSource.CustomSource

        'bank
        dttable = New DataTable
        ' Bank names come from column 0 of sp_getbanks. checkinputs requires cbank to be non-empty
        ' when rbdd is chosen.
        dttable = getsdata("sp_getbanks")
        cbank.Items.Clear()
        If dttable.Rows.Count > 0 Then
            For p As Object = 0 To dttable.Rows.Count - 1
                cbank.Items.Add(dttable.Rows(p).Item(0).ToString)
            Next
        End If


    End Sub

    ''' <summary>
    ''' Returns "" when all checks pass, otherwise the message of the first failed check. The order
    ''' of the checks below decides which message the user sees.
    ''' </summary>
    Private Function checkinputs() As String
        checkinputs = ""

        ' With neither radio button checked, the operator is asked for the gender.
        If rbmale.Checked = False And rbfmale.Checked = False Then
            checkinputs = "Please select gender."
            Exit Function
        End If
        ' v_sex and v_dob are written as side effects. An early return on a later check still
        ' leaves them set.
        v_sex = False
        If rbmale.Checked = True Then
            v_sex = True
        ElseIf rbfmale.Checked = True Then
            v_sex = False
        End If

        v_dob = ""
        If tdob.Text <> "ddMMyyyy" Then
            Try
                ' Parsing is exact with the invariant culture. For example, "05032010" becomes 5
                ' March 2010 and is stored as "2010-03-05". Text with separators or the wrong
                ' length fails and returns the invalid-date message.
                Dim dt1 As Date = DateTime.ParseExact(Trim(tdob.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim myDate As DateTime = System.Convert.ToDateTime(dt1)
                Dim tdob1 As String
                tdob1 = myDate.ToString("yyyy-MM-dd")
                v_dob = tdob1
            Catch ex As Exception
                checkinputs = "Invalid Date of birth"
                Exit Function
            End Try
        Else
            checkinputs = "Please enter date of birth."
            Exit Function
        End If

        ' The literal "School ID" in schid is treated as no school having been picked.
        If schid.Text = "School ID" Then
            checkinputs = "Error School details not entered."
            Exit Function
        End If

        If testfee.Text = "" Then
            checkinputs = "Error in finding testfee."
            Exit Function
        End If

        ' The pin code is optional, and only non-empty text is passed to IsValidnumeric.
        If capin.Text <> "" And IsValidnumeric(capin.Text) = False Then
            checkinputs = "Please enter pin code, only as numbers."
            Exit Function
        End If

        If rbfresh.Checked = False And rbregistered.Checked = False And rbenroled.Checked = False Then
            checkinputs = "Error student status not filled."
            Exit Function
        End If

        ' The student and father first names must be non-empty after trimming and pass
        ' IsValidalphabet. The other name parts are not checked here.
        If Trim(sname1.Text) = "" Or IsValidalphabet(Trim(sname1.Text)) = False Then
            checkinputs = "Error invalid student first name"
            Exit Function
        End If
        If Trim(fname1.Text) = "" Or IsValidalphabet(Trim(fname1.Text)) = False Then
            checkinputs = "Error invalid father first name"
            Exit Function
        End If

        ' The instrument number, date and bank are required only when rbdd is checked.
        If rbdd.Checked = True Then
            If Trim(insno.Text) = "" Then
                checkinputs = "Error instrument number can not be empty."
                Exit Function
            End If
            Dim insdat1 As String
            Try
                ' The instrument date is parsed only to reject a bad value, and the formatted
                ' result stays local.
                Dim dt1 As Date = DateTime.ParseExact(Trim(insdated.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                Dim myDate As DateTime = System.Convert.ToDateTime(dt1)
                insdat1 = myDate.ToString("yyyy-MM-dd")
            Catch ex As Exception
                checkinputs = "Error in instrument date"
                Exit Function
            End Try
            If cbank.Text = "" Then
                checkinputs = "Error select the name of bank"
                Exit Function
            End If
        End If

        ' Each email is validated only when its preference button is checked, so an email that is
        ' not chosen may hold any text.
        If rbpmail1.Checked = True Then
            If IsValidEmail1(cmail.Text) = False Then
                checkinputs = "Error invalid student mailid"
                Exit Function
            End If
        End If
        If rbpmail2.Checked = True Then
            If IsValidEmail1(fmail.Text) = False Then
                checkinputs = "Error invalid father mailid"
                Exit Function
            End If
        End If
        If rbpmail3.Checked = True Then
            If IsValidEmail1(mmail.Text) = False Then
                checkinputs = "Error invalid mother mailid"
                Exit Function
            End If
        End If

        If rbpmob1.Checked = False And rbpmob2.Checked = False And rbpmob3.Checked = False Then
            checkinputs = "Error preferred mobile number for communication not selected."
            Exit Function
        End If

        If rbpmob1.Checked = True Then
            ' A mobile number passes when its trimmed text is numeric and exactly 10 characters
            ' long. Only the preferred number is checked.
            If IsNumeric(Trim(cmobile.Text)) = False Or Not Trim(cmobile.Text).Length = 10 Then
                checkinputs = "Error invalid candidate mobile number"
                Exit Function
            Else

            End If
        ElseIf rbpmob2.Checked = True Then
            If IsNumeric(Trim(fmobile.Text)) = False Or Not Trim(fmobile.Text).Length = 10 Then
                checkinputs = "Error invalid father mobile number"
                Exit Function
            Else

            End If
        ElseIf rbpmob3.Checked = True Then
            If IsNumeric(Trim(mmobile.Text)) = False Or Not Trim(mmobile.Text).Length = 10 Then
                checkinputs = "Error invalid Mother mobile number"
                Exit Function
            Else

            End If
        Else

        End If

    End Function
    ''' <summary>
    ''' Builds a registration number in two steps. First it gets a prefix from sp_getregnopart1 with
    ''' "#" replaced by "04", then it appends a counter from sp_createregno as at least four digits.
    ''' </summary>
    Private Function createregno(ByVal scheduleid As Integer) As String
        Dim tstr As String = ""
        Dim dcmd As New SqlClient.SqlCommand()
        Dim sparamg(0) As SqlClient.SqlParameter
        sparamg(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
        sparamg(0).Direction = ParameterDirection.Input
        sparamg(0).Value = scheduleid
        dcmd.Parameters.Add(sparamg(0))
        Dim tdata As New DataTable
        ' If sp_getregnopart1 returns no rows, the result is "" and sp_createregno is never
        ' called.
        tdata = getsdatap("sp_getregnopart1", dcmd)
        If tdata.Rows.Count > 0 Then
            ' The parameters are cleared so the same command can carry the two parameters of the
            ' second call.
            dcmd.Parameters.Clear()
            tstr = Replace(tdata.Rows(0)(0).ToString, "#", "04")
            Dim sparam(1) As SqlClient.SqlParameter
            sparam(0) = New SqlClient.SqlParameter("@scheduleid", SqlDbType.BigInt)
            sparam(0).Direction = ParameterDirection.Input
            sparam(0).Value = scheduleid
            dcmd.Parameters.Add(sparam(0))

            sparam(1) = New SqlClient.SqlParameter("@servercode", SqlDbType.NVarChar, 10)
            sparam(1).Direction = ParameterDirection.Input
            sparam(1).Value = "04"
            dcmd.Parameters.Add(sparam(1))


            Dim tdatas As New DataTable
            tdatas = getsdatap("sp_createregno", dcmd)
            If tdatas.Rows.Count > 0 Then
                Dim tno As Integer = Val(tdatas.Rows(0)(0).ToString)
                ' D4 pads to at least four digits, so 7 gives "0007" and 12345 stays "12345". If
                ' sp_createregno returns no row, only the prefix is returned.
                tstr = tstr & tno.ToString("D4")
            End If
        End If
        Return tstr
    End Function

End Class

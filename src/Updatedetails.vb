' Loads one student's stored details into the form, lets the user look up a school by city, school
' name and pin, and saves every field back through a stored procedure. On Load, the city
' suggestions are filled once, the pin suggestions get every row of an unfiltered query, and the
' school-name suggestions start empty; then the student record for current_eno fills the fields by
' column position. The focus handlers swap hint text in and out of the three search boxes and
' rebuild the name and pin suggestions from whatever the other boxes hold. Button11 turns the
' search terms into a school id: a single match is written to schid, while several matches copy
' the terms into RegNrl and open SchoolsN. Button4 checks the required fields, resolves a state
' code, builds 25 parameters and submits them to sp_insertstuddet.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.Globalization
Public Class Updatedetails
    ''' <summary>
    ''' Backing list for the pin box's suggestions. It is created in Load and cleared and refilled
    ''' in spin_GotFocus, so Load must run before that handler.
    ''' </summary>
    Dim pinlst As List(Of String)
    ''' <summary>
    ''' Suggestion collection bound to spin. Load replaces it, and spin_GotFocus refills it in
    ''' place.
    ''' </summary>
    Private MySource2 As New AutoCompleteStringCollection()
    ''' <summary>
    ''' Backing list for the school-name suggestions. It is created in Load and rebuilt in
    ''' FTSchN_GotFocus.
    ''' </summary>
    Dim snlst As List(Of String)
    Private MySource3 As New AutoCompleteStringCollection()
    Dim filled As Boolean
    ''' <summary>
    ''' The hint strings "City to search", "School name to search" and "Pin to search" act as
    ''' placeholders. Every emptiness test in this class compares against these exact texts, so
    ''' changing one means changing all of its comparisons.
    ''' </summary>
    Private Sub FTSch_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTSch.GotFocus
        If Trim(FTSch.Text) = "City to search" Then
            FTSch.Text = ""
        End If
    End Sub
    Private Sub FTSch_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTSch.LostFocus
        If Trim(FTSch.Text) = "" Then
            FTSch.Text = "City to search"
        Else
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the suggestions only when the box still shows its hint. Refocusing a box that
    ''' already holds a typed name keeps the previous list.
    ''' </summary>
    Private Sub FTSchN_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTSchN.GotFocus
        If Trim(FTSchN.Text) = "School name to search" Then
            FTSchN.Text = ""
            Dim searchschoolcity As String = ""
            Dim searchpin As String = ""
            ' Hint text in the city or pin box is turned into "" so the procedure filters on
            ' nothing rather than on the hint. For example, city "Springfield" with the pin hint
            ' calls loadschoolname("Springfield", "").
            If Trim(FTSch.Text) <> "City to search" Then
                searchschoolcity = Trim(FTSch.Text)
            Else
                searchschoolcity = ""
            End If
            If Trim(spin.Text) <> "Pin to search" Then
                searchpin = Trim(spin.Text)
            Else
                searchpin = ""
            End If
            ' Column 0 of each returned row becomes a suggestion. When the query fails, the helper
            ' returns a one-row table holding the error text, and that text is added like any
            ' other name.
            snlst.Clear()
            Dim dt11 As New DataTable
            dt11 = loadschoolname(searchschoolcity, searchpin)
            If dt11.Rows.Count > 0 Then
                For i = 0 To dt11.Rows.Count - 1
                    snlst.Add(dt11.Rows(i)(0).ToString)
                Next
            Else
            End If
            ' The existing collection is emptied and refilled, then reassigned to the box, so old
            ' names never mix with the new ones.
            Me.MySource3.Clear()
            Me.MySource3.AddRange(snlst.ToArray)
            FTSchN.AutoCompleteCustomSource = MySource3
        Else

        End If
    End Sub
    Private Sub FTSchN_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTSchN.LostFocus
        If Trim(FTSchN.Text) = "" Then
            FTSchN.Text = "School name to search"
        Else
        End If
    End Sub

    ''' <summary>
    ''' Like FTSchN_GotFocus, this rebuilds pins only when the box shows its hint. It also refetches
    ''' only when a real city is present; otherwise the pin list keeps what Load put there.
    ''' </summary>
    Private Sub spin_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spin.GotFocus
        filled = True
        If Trim(spin.Text) = "Pin to search" Then
            spin.Text = ""
            If FTSch.Text <> "" And FTSch.Text <> "City to search" Then
                pinlst.Clear()
                Dim dt12 As New DataTable
                ' The school-name hint is mapped to "" so only a typed name narrows the pin query.
                ' Column 0 of each row is taken as a pin.
                dt12 = loadschoolname1(Trim(FTSch.Text), If(Trim(FTSchN.Text) = "School name to search", "", Trim(FTSchN.Text)))
                If dt12.Rows.Count > 0 Then
                    For i = 0 To dt12.Rows.Count - 1
                        pinlst.Add(dt12.Rows(i)(0).ToString)
                    Next
                Else
                End If
                Me.MySource2.Clear()
                Me.MySource2.AddRange(pinlst.ToArray)
                spin.AutoCompleteCustomSource = MySource2
            End If
            filled = False
        Else

        End If
    End Sub
    Private Sub spin_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles spin.LostFocus
        If Trim(spin.Text) = "" Then
            spin.Text = "Pin to search"
        Else
        End If
    End Sub

    ''' <summary>
    ''' All four load helpers share one pattern. Each builds a stored-procedure command and opens a
    ''' connection through OpenConnection4 before filling a table. If Fill throws, the helper adds a
    ''' single "desc" column holding one row of "Error " plus the exception text. The connection is
    ''' closed on both paths, so callers always get a table back instead of an exception.
    ''' </summary>
    Private Function loadschoolcity() As DataTable
        Dim dt3 As New DataTable

        Dim cmdschoolcity As New SqlCommand("sp_getschoolcity")
        cmdschoolcity.CommandType = CommandType.StoredProcedure
        Dim sdaschoolcity As New SqlDataAdapter(cmdschoolcity)
        cmdschoolcity.Connection = OpenConnection4()
        Try
            sdaschoolcity.Fill(dt3)
        Catch ex As Exception
            dt3.Columns.Add("desc", Type.GetType("System.String"))
            dt3.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmdschoolcity.Connection)
        Return dt3
    End Function
    Private Function loadschoolname(ByVal scity, ByVal spin) As DataTable
        Dim dt3 As New DataTable

        Dim cmdschoolcity As New SqlCommand("sp_getschoolname")
        cmdschoolcity.CommandType = CommandType.StoredProcedure
        Dim parascity As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        parascity.Direction = ParameterDirection.Input
        parascity.Value = scity
        Dim paraspin As New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        paraspin.Direction = ParameterDirection.Input
        paraspin.Value = spin
        ' Clearing the parameters before adding them keeps the command holding exactly these two
        ' inputs, in this order.
        cmdschoolcity.Parameters.Clear()
        cmdschoolcity.Parameters.Add(parascity)
        cmdschoolcity.Parameters.Add(paraspin)

        Dim sdaschoolcity As New SqlDataAdapter(cmdschoolcity)
        cmdschoolcity.Connection = OpenConnection4()
        Try
            sdaschoolcity.Fill(dt3)
        Catch ex As Exception
            dt3.Columns.Add("desc", Type.GetType("System.String"))
            dt3.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmdschoolcity.Connection)
        Return dt3
    End Function
    ''' <summary>
    ''' Same pattern as loadschoolname, filtering by city and school name. Load calls it with ("",
    ''' "") to get the full pin list.
    ''' </summary>
    Private Function loadschoolname1(ByVal scity, ByVal school) As DataTable
        Dim dt3 As New DataTable

        Dim cmdschoolcity As New SqlCommand("sp_getschoolname1")
        cmdschoolcity.CommandType = CommandType.StoredProcedure
        Dim parascity As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        parascity.Direction = ParameterDirection.Input
        parascity.Value = scity
        Dim paraschool As New SqlParameter("@school", SqlDbType.NVarChar, 200)
        paraschool.Direction = ParameterDirection.Input
        paraschool.Value = school
        cmdschoolcity.Parameters.Clear()
        cmdschoolcity.Parameters.Add(parascity)
        cmdschoolcity.Parameters.Add(paraschool)

        Dim sdaschoolcity As New SqlDataAdapter(cmdschoolcity)
        cmdschoolcity.Connection = OpenConnection4()
        Try
            sdaschoolcity.Fill(dt3)
        Catch ex As Exception
            dt3.Columns.Add("desc", Type.GetType("System.String"))
            dt3.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmdschoolcity.Connection)
        Return dt3
    End Function
    Private Function loadschoolid(ByVal scity, ByVal sp, ByVal school) As DataTable
        Dim dt3 As New DataTable
        Dim cmdschoolcity As New SqlCommand("sp_getschoolid")
        cmdschoolcity.CommandType = CommandType.StoredProcedure
        Dim parascity As New SqlParameter("@scity", SqlDbType.NVarChar, 200)
        parascity.Direction = ParameterDirection.Input
        parascity.Value = scity
        Dim paraschool As New SqlParameter("@spin", SqlDbType.NVarChar, 10)
        paraschool.Direction = ParameterDirection.Input
        paraschool.Value = sp
        Dim paraschoolname As New SqlParameter("@school", SqlDbType.NVarChar, 200)
        paraschoolname.Direction = ParameterDirection.Input
        paraschoolname.Value = school
        cmdschoolcity.Parameters.Clear()
        cmdschoolcity.Parameters.Add(parascity)
        cmdschoolcity.Parameters.Add(paraschool)
        cmdschoolcity.Parameters.Add(paraschoolname)

        Dim sdaschoolcity As New SqlDataAdapter(cmdschoolcity)
        cmdschoolcity.Connection = OpenConnection4()
        Try
            sdaschoolcity.Fill(dt3)
        Catch ex As Exception
            dt3.Columns.Add("desc", Type.GetType("System.String"))
            dt3.Rows.Add("Error " & ex.ToString)
        End Try
        CloseConnection(cmdschoolcity.Connection)
        Return dt3
    End Function
    ''' <summary>
    ''' Flag for the one-time city list. Load resets it to 0 on the line before it is tested, so the
    ''' city block runs on every Load.
    ''' </summary>
    Dim namelstcnt As Object = 0
    Private Sub Updatedetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        namelstcnt = 0
        ' The variable dtt is reused for the city, pin and student queries in turn.
        Dim dtt As New DataTable
        If namelstcnt = 0 Then
            namelstcnt = 1
            Dim namelst As New List(Of String)
            Dim MySource4 As New AutoCompleteStringCollection()
            namelst = New List(Of String)
            namelst.Clear()
            dtt = loadschoolcity()
            If dtt.Rows.Count > 0 Then
                For i = 0 To dtt.Rows.Count - 1
                    namelst.Add(dtt.Rows(i)(0).ToString)
                Next
            Else
            End If
            ' The city list is built in a local collection and attached to FTSch with
            ' SuggestAppend, so typed text is completed from the cities sp_getschoolcity returns.
            MySource4.AddRange(namelst.ToArray)
            FTSch.AutoCompleteCustomSource = MySource4
            FTSch.AutoCompleteSource = AutoCompleteSource.CustomSource
            FTSch.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        End If
        ' Fresh collections are created here, so the shared fields exist before any focus handler
        ' clears or refills them.
        MySource2 = New AutoCompleteStringCollection()
        pinlst = New List(Of String)
        pinlst.Clear()
        dtt = New DataTable
        ' With both filters empty, the pin list starts with every row the procedure returns.
        dtt = loadschoolname1("", "")
        If dtt.Rows.Count > 0 Then
            For i = 0 To dtt.Rows.Count - 1
                pinlst.Add(dtt.Rows(i)(0).ToString)
            Next
        Else
        End If
        Me.MySource2.AddRange(pinlst.ToArray)
        spin.AutoCompleteCustomSource = MySource2
        spin.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        spin.AutoCompleteSource = AutoCompleteSource.CustomSource

        Me.MySource3 = New AutoCompleteStringCollection()
        snlst = New List(Of String)
        snlst.Clear()
        dtt = New DataTable
        ' A single empty string seeds the school-name suggestions, so FTSchN has a custom source
        ' until its first focus fills real names.
        snlst.Add("")
        Me.MySource3.AddRange(snlst.ToArray)
        FTSchN.AutoCompleteCustomSource = MySource3
        FTSchN.AutoCompleteMode = AutoCompleteMode.SuggestAppend
        FTSchN.AutoCompleteSource = AutoCompleteSource.CustomSource
        ' Fetches the current student's record by enrolment number. The result is read
        ' positionally, so the field order below must match the columns of sp_getstuddetup.
        Dim params(0) As SqlParameter
        params(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = current_eno
        Dim dt1 As New DataTable
        dt1 = enrcheck("sp_getstuddetup", params)
        ' An empty result leaves every field blank. Button4 then stops at the empty lsid check
        ' instead of saving.
        If dt1.Rows.Count = 0 Then
            MsgBox("Error in getting details.")
        Else
            lsid.Text = dt1.Rows(0)(0).ToString
            tcname.Text = dt1.Rows(0)(1).ToString
            ' The stored date becomes the ddMMyyyy text that Button4 parses back with ParseExact.
            ' For example, 7 March 2005 is shown as "07032005". The intermediate
            ' Convert.ToDateTime reads the cell's text using the current culture.
            tdob.Text = Convert.ToDateTime(dt1.Rows(0)(2).ToString()).ToString("ddMMyyyy")
            ' Column 3 is read as a boolean: True checks rbmale, and anything else checks
            ' rbfemale, matching the bit Button4 writes for @sex.
            If CBool(dt1.Rows(0)(3).ToString) = True Then
                rbmale.Checked = True
            Else
                rbfemale.Checked = True
            End If
            tfname.Text = dt1.Rows(0)(4).ToString
            tmname.Text = dt1.Rows(0)(5).ToString
            tcmobile.Text = dt1.Rows(0)(6).ToString
            tcmail.Text = dt1.Rows(0)(7).ToString
            tal1.Text = dt1.Rows(0)(8).ToString
            tal2.Text = dt1.Rows(0)(9).ToString
            tcity.Text = dt1.Rows(0)(10).ToString
            ' The state is shown as stored. Button4 later sends it as "name::code", so a value
            ' loaded in that combined form goes back to gst_getstatecode with the suffix included.
            cmbstate.Text = dt1.Rows(0)(11).ToString
            tpin.Text = dt1.Rows(0)(12).ToString
            tfmob.Text = dt1.Rows(0)(13).ToString
            tfmail.Text = dt1.Rows(0)(14).ToString
            tmmob.Text = dt1.Rows(0)(15).ToString
            tmmail.Text = dt1.Rows(0)(16).ToString
            schid.Text = dt1.Rows(0)(17).ToString
            tpname.Text = dt1.Rows(0)(18).ToString
            tphyname.Text = dt1.Rows(0)(19).ToString
            tchname.Text = dt1.Rows(0)(20).ToString
            tmaname.Text = dt1.Rows(0)(21).ToString
            tbioname.Text = dt1.Rows(0)(22).ToString
            cmbCountry.Text = dt1.Rows(0)(23).ToString
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Only non-placeholder text from each search box is used. A box left at its hint
        ' contributes "".
        tr = schid
        Dim dtg As DataTable
        Dim schpin, ft, fts As String
        ft = ""
        fts = ""
        schpin = ""
        If FTSch.Text <> "" And FTSch.Text <> "City to search" Then
            ft = Trim(FTSch.Text)
        End If
        If FTSchN.Text <> "" And FTSchN.Text <> "School name to search" Then
            fts = (Trim(FTSchN.Text))
        End If
        If Trim(spin.Text) <> "" And spin.Text <> "Pin to search" Then
            schpin = (Trim(spin.Text))
        End If
        ' When all three terms are empty, nothing is queried and schid is left unchanged.
        If ft = "" And schpin = "" And fts = "" Then
        Else
            dtg = New DataTable
            dtg = loadschoolid(ft, schpin, fts)
            ' Requiring more than one column excludes the one-column error table the helper
            ' returns on failure. A real result must carry the id in column 1.
            If dtg.Rows.Count > 0 AndAlso dtg.Columns.Count > 1 Then
                ' Exactly one match is written straight into schid. Several matches hand the
                ' search terms to RegNrl's matching boxes and open SchoolsN for the user to
                ' choose.
                If dtg.Rows.Count = 1 Then
                    schid.Text = dtg.Rows(0)(1).ToString()
                Else
                    If FTSch.Text <> "" And FTSch.Text <> "City to search" Then
                        RegNrl.FTSch.Text = Trim(FTSch.Text)
                    End If
                    If FTSchN.Text <> "" And FTSchN.Text <> "School name to search" Then
                        RegNrl.FTSchN.Text = Trim(FTSchN.Text)
                    End If
                    If Trim(spin.Text) <> "" And spin.Text <> "Pin to search" Then
                        RegNrl.spin.Text = Trim(spin.Text)
                    End If
                    SchoolsN.Show()
                End If
            Else

            End If
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        ' State and country are both required. Because the method exits here when the country is
        ' blank, the later DBNull branch for @country does not run from this path.
        If cmbstate.Text = "" Or cmbCountry.Text = "" Then
            MsgBox("Please select State and Country")
            Exit Sub
        Else
            Dim pastate(0) As SqlParameter
            pastate(0) = New SqlParameter("@state", SqlDbType.NVarChar, 100)
            pastate(0).Direction = ParameterDirection.Input
            pastate(0).Value = Trim(cmbstate.Text)
            Dim dts As New DataTable
            Dim mstate As String = cmbstate.Text
            ' Looks up a code for the typed state. A missing row or an empty first cell rejects
            ' the state. Otherwise mstate becomes name, "::", code; for example, state "X" with
            ' code "12" is sent as "X::12".
            dts = enrcheck("gst_getstatecode", pastate)
            If dts.Rows.Count > 0 Then
                If dts.Rows(0)(0).ToString <> "" Then
                    mstate = cmbstate.Text & "::" & dts.Rows(0)(0).ToString
                Else
                    MsgBox("Please enter  a valid statename")
                    Exit Sub
                End If
            Else
                MsgBox("Please enter  a valid statename")
                Exit Sub
            End If
            ' Declaring param(24) gives 25 slots, indexes 0 through 24, and all of them are filled
            ' before the call. Every validation failure exits before enrcheck, so a partial array
            ' is never submitted.
            Dim param(24) As SqlParameter
            param(0) = New SqlParameter("@studid", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            ' SID, candidate name, date of birth and gender are required and stop the save when
            ' missing. Every later text field is optional and becomes DBNull when blank after
            ' trimming, though non-blank values are sent untrimmed.
            If Trim(lsid.Text) <> "" Then
                param(0).Value = lsid.Text
            Else
                MsgBox("Error ,SID can't be determined, Please try again.")
                Exit Sub
            End If
            param(1) = New SqlParameter("@cname", SqlDbType.VarChar, 300)
            param(1).Direction = ParameterDirection.Input
            If Trim(tcname.Text) <> "" Then
                param(1).Value = tcname.Text
            Else
                MsgBox("Error ,Candidate name can't be empty.")
                Exit Sub
            End If
            param(2) = New SqlParameter("@dob", SqlDbType.VarChar, 10)
            param(2).Direction = ParameterDirection.Input
            If Trim(tdob.Text) <> "" Then
                Dim st1 As DateTime
                Try
                    ' ParseExact with the invariant culture accepts only eight digits as day,
                    ' month, year. "07032005" becomes "2005-03-07", which fits the VarChar(10)
                    ' @dob. Text such as "7/3/2005" fails and stops the save.
                    st1 = DateTime.ParseExact(Trim(tdob.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    param(2).Value = Convert.ToDateTime(st1).ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Exit Sub
                End Try
            Else
                MsgBox("Error ,Please enter Date of birth.")
                Exit Sub
            End If
            param(3) = New SqlParameter("@sex", SqlDbType.Bit)
            param(3).Direction = ParameterDirection.Input
            ' At least one radio button must be checked. Male maps to bit True and female to
            ' False, the same mapping Load uses when reading column 3.
            If rbmale.Checked = True Or rbfemale.Checked = True Then
                If rbmale.Checked = True Then
                    param(3).Value = True
                Else
                    If rbfemale.Checked = True Then
                        param(3).Value = False
                    End If
                End If
            Else
                MsgBox("Error, Please enter the gender.")
                Exit Sub
            End If
            param(4) = New SqlParameter("@fname", SqlDbType.VarChar, 300)
            param(4).Direction = ParameterDirection.Input
            If Trim(tfname.Text) <> "" Then
                param(4).Value = tfname.Text
            Else
                param(4).Value = DBNull.Value
            End If
            param(5) = New SqlParameter("@mname", SqlDbType.VarChar, 300)
            param(5).Direction = ParameterDirection.Input
            If Trim(tmname.Text) <> "" Then
                param(5).Value = tmname.Text
            Else
                param(5).Value = DBNull.Value
            End If
            param(6) = New SqlParameter("@cmob", SqlDbType.VarChar, 10)
            param(6).Direction = ParameterDirection.Input
            If Trim(tcmobile.Text) <> "" Then
                param(6).Value = tcmobile.Text
            Else
                param(6).Value = DBNull.Value
            End If
            param(7) = New SqlParameter("@cmail", SqlDbType.VarChar, 300)
            param(7).Direction = ParameterDirection.Input
            If Trim(tcmail.Text) <> "" Then
                param(7).Value = tcmail.Text
            Else
                param(7).Value = DBNull.Value
            End If
            param(8) = New SqlParameter("@ma1", SqlDbType.VarChar, 300)
            param(8).Direction = ParameterDirection.Input
            If Trim(tal1.Text) <> "" Then
                param(8).Value = tal1.Text
            Else
                param(8).Value = DBNull.Value
            End If
            param(9) = New SqlParameter("@ma2", SqlDbType.VarChar, 300)
            param(9).Direction = ParameterDirection.Input
            If Trim(tal2.Text) <> "" Then
                param(9).Value = tal2.Text
            Else
                param(9).Value = DBNull.Value
            End If
            param(10) = New SqlParameter("@mcity", SqlDbType.VarChar, 200)
            param(10).Direction = ParameterDirection.Input
            If Trim(tcity.Text) <> "" Then
                param(10).Value = tcity.Text
            Else
                param(10).Value = DBNull.Value
            End If
            ' @mstate carries the combined "name::code" built above, not the raw combo text,
            ' within VarChar(100).
            param(11) = New SqlParameter("@mstate", SqlDbType.VarChar, 100)
            param(11).Direction = ParameterDirection.Input
            If Trim(cmbstate.Text) <> "" Then
                param(11).Value = mstate
            Else
                param(11).Value = DBNull.Value
            End If
            param(12) = New SqlParameter("@mpin", SqlDbType.VarChar, 10)
            param(12).Direction = ParameterDirection.Input
            If Trim(tpin.Text) <> "" Then
                param(12).Value = tpin.Text
            Else
                param(12).Value = DBNull.Value
            End If
            param(13) = New SqlParameter("@fmob", SqlDbType.VarChar, 10)
            param(13).Direction = ParameterDirection.Input
            If Trim(tfmob.Text) <> "" Then
                param(13).Value = tfmob.Text
            Else
                param(13).Value = DBNull.Value
            End If
            param(14) = New SqlParameter("@fmail", SqlDbType.VarChar, 200)
            param(14).Direction = ParameterDirection.Input
            If Trim(tfmail.Text) <> "" Then
                param(14).Value = tfmail.Text
            Else
                param(14).Value = DBNull.Value
            End If
            param(15) = New SqlParameter("@mmob", SqlDbType.VarChar, 10)
            param(15).Direction = ParameterDirection.Input
            If Trim(tmmob.Text) <> "" Then
                param(15).Value = tmmob.Text
            Else
                param(15).Value = DBNull.Value
            End If
            param(16) = New SqlParameter("@mmail", SqlDbType.VarChar, 200)
            param(16).Direction = ParameterDirection.Input
            If Trim(tmmail.Text) <> "" Then
                param(16).Value = tmmail.Text
            Else
                param(16).Value = DBNull.Value
            End If
            param(17) = New SqlParameter("@schid", SqlDbType.VarChar, 20)
            param(17).Direction = ParameterDirection.Input
            If Trim(schid.Text) <> "" Then
                param(17).Value = schid.Text
            Else
                param(17).Value = DBNull.Value
            End If
            param(18) = New SqlParameter("@pname", SqlDbType.VarChar, 200)
            param(18).Direction = ParameterDirection.Input
            If Trim(tpname.Text) <> "" Then
                param(18).Value = tpname.Text
            Else
                param(18).Value = DBNull.Value
            End If
            param(19) = New SqlParameter("@phyname", SqlDbType.VarChar, 200)
            param(19).Direction = ParameterDirection.Input
            If Trim(tphyname.Text) <> "" Then
                param(19).Value = tphyname.Text
            Else
                param(19).Value = DBNull.Value
            End If
            param(20) = New SqlParameter("@chyname", SqlDbType.VarChar, 200)
            param(20).Direction = ParameterDirection.Input
            If Trim(tchname.Text) <> "" Then
                param(20).Value = tchname.Text
            Else
                param(20).Value = DBNull.Value
            End If
            param(21) = New SqlParameter("@maname", SqlDbType.VarChar, 200)
            param(21).Direction = ParameterDirection.Input
            If Trim(tmaname.Text) <> "" Then
                param(21).Value = tmaname.Text
            Else
                param(21).Value = DBNull.Value
            End If
            param(22) = New SqlParameter("@bioname", SqlDbType.VarChar, 200)
            param(22).Direction = ParameterDirection.Input
            If Trim(tbioname.Text) <> "" Then
                param(22).Value = tbioname.Text
            Else
                param(22).Value = DBNull.Value
            End If
            param(23) = New SqlParameter("@user", SqlDbType.VarChar, 50)
            param(23).Direction = ParameterDirection.Input
            ' @user always takes DEFAULTUSER, whatever is shown on the form.
            param(23).Value = DEFAULTUSER
            param(24) = New SqlParameter("@country", SqlDbType.VarChar, 100)
            param(24).Direction = ParameterDirection.Input
            If cmbCountry.Text = "" Then
                param(24).Value = DBNull.Value
            Else
                ' The country is trimmed before sending, unlike the other text fields.
                param(24).Value = Trim(cmbCountry.Text.ToString)
            End If
            Dim dtt As New DataTable
            dtt = enrcheck("sp_insertstuddet", param)
            ' The procedure reports its outcome in the first cell. Any occurrence of "Error" there
            ' is shown and ends the method, and any other text counts as success. An empty result
            ' table shows a generic failure.
            If dtt.Rows.Count > 0 Then
                If InStr(dtt.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox("Update  : " & dtt.Rows(0)(0).ToString)
                    Exit Sub
                Else
                    MsgBox("Successfully updated")
                End If
            Else
                MsgBox("Error in Updating")
            End If
        End If
    End Sub

    ''' <summary>
    ''' These TextChanged handlers are attached through Handles but do nothing, so typing relies
    ''' only on the controls' own autocomplete.
    ''' </summary>
    Private Sub FTSch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSch.TextChanged

    End Sub

    Private Sub FTSchN_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FTSchN.TextChanged

    End Sub

    Private Sub spin_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles spin.TextChanged

    End Sub

    ''' <summary>
    ''' Neither tstate handler has a Handles clause, so nothing in this class attaches them to an
    ''' event.
    ''' </summary>
    Private Sub tstate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub tstate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub
End Class

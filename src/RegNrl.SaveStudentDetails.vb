' Saves a student's registration details from this form to the database through stored procedures,
' one section of the form per function. insertpersonal, insertprimarycom and insertschool each
' fill a SqlCommand with parameters read from the form's text boxes and radio buttons, then pass
' it to getsdatap with a procedure name. insertpreferred works through insertpart11 to save the
' chosen preferred mobile and mail. Each of these four returns an empty string on success, or an
' error message when the first cell of the returned table contains "Error", so a caller only has
' to test for a non-empty result. The insertpart1 to insertpart7 wrappers take a parameter array
' built elsewhere, pass it to enrcheck4, and return the procedure's first cell unchanged.
Partial Public Class RegNrl
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the parameters for sp_insertpart4 and returns "" on success or a message that starts
    ''' "Error in saving personal Details." when the procedure reports an error.
    ''' </summary>
    Private Function insertpersonal() As String
        'write code for personal details
        Dim cmd As SqlClient.SqlCommand
        Dim dt As DataTable
        Dim msg As String = ""
        cmd = New SqlClient.SqlCommand
        ' VB array bounds are inclusive, so params(16) holds 17 parameters, indexes 0 to 16, one
        ' per Add call below.
        Dim params(16) As SqlClient.SqlParameter

        params(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = tregnot.Text
        cmd.Parameters.Add(params(0))

        params(1) = New SqlClient.SqlParameter("@cfname", SqlDbType.NVarChar, 150)
        params(1).Direction = ParameterDirection.Input
        ' ProperCase capitalises the first letter of each word and lowercases the rest, so "ravi
        ' KUMAR" is sent as "Ravi Kumar".
        params(1).Value = StrConv(sname1.Text, VbStrConv.ProperCase)
        cmd.Parameters.Add(params(1))

        params(2) = New SqlClient.SqlParameter("@cmname", SqlDbType.NVarChar, 50)
        params(2).Direction = ParameterDirection.Input
        Dim res As String
        ' An empty optional name part is sent as DBNull rather than as an empty string, so the
        ' column is stored as NULL.
        If sname2.Text <> "" Then
            params(2).Value = StrConv(sname2.Text, VbStrConv.ProperCase)
        Else
            params(2).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(2))

        params(3) = New SqlClient.SqlParameter("@clname", SqlDbType.NVarChar, 150)
        params(3).Direction = ParameterDirection.Input
        If sname3.Text <> "" Then
            params(3).Value = StrConv(sname3.Text, VbStrConv.ProperCase)
        Else
            params(3).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(3))

        params(4) = New SqlClient.SqlParameter("@ffname", SqlDbType.NVarChar, 150)
        params(4).Direction = ParameterDirection.Input
        If fname1.Text <> "" Then
            params(4).Value = StrConv(fname1.Text, VbStrConv.ProperCase)
        Else
            params(4).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(4))

        params(5) = New SqlClient.SqlParameter("@fmname", SqlDbType.NVarChar, 50)
        params(5).Direction = ParameterDirection.Input
        If fname2.Text <> "" Then
            params(5).Value = StrConv(fname2.Text, VbStrConv.ProperCase)
        Else
            params(5).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(5))

        params(6) = New SqlClient.SqlParameter("@flname", SqlDbType.NVarChar, 150)
        params(6).Direction = ParameterDirection.Input
        If fname3.Text <> "" Then
            params(6).Value = StrConv(fname3.Text, VbStrConv.ProperCase)
        Else
            params(6).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(6))

        params(7) = New SqlClient.SqlParameter("@dob", SqlDbType.NVarChar, 10)
        params(7).Direction = ParameterDirection.Input
        ' v_dob and v_sex are form fields that are read as they stand when this runs; nothing here
        ' sets or checks them.
        params(7).Value = v_dob
        cmd.Parameters.Add(params(7))

        params(8) = New SqlClient.SqlParameter("@sex", SqlDbType.Bit)
        params(8).Direction = ParameterDirection.Input
        params(8).Value = v_sex
        cmd.Parameters.Add(params(8))

        params(9) = New SqlClient.SqlParameter("@nationality", SqlDbType.NVarChar, 20)
        params(9).Direction = ParameterDirection.Input
        ' Nationality is always sent as the fixed text "Indian", whatever is on the form.
        params(9).Value = "Indian"
        cmd.Parameters.Add(params(9))

        params(10) = New SqlClient.SqlParameter("@sid", SqlDbType.NVarChar, 50)
        params(10).Direction = ParameterDirection.Input
        params(10).Value = tsid.Text
        cmd.Parameters.Add(params(10))

        params(11) = New SqlClient.SqlParameter("@cat", SqlDbType.NVarChar, 50)
        params(11).Direction = ParameterDirection.Input
        ' Category and percent (see @percent below) are always sent as DBNull from this function.
        params(11).Value = System.DBNull.Value
        cmd.Parameters.Add(params(11))

        params(12) = New SqlClient.SqlParameter("@previous", SqlDbType.Bit)
        params(12).Direction = ParameterDirection.Input
        params(13) = New SqlClient.SqlParameter("@pregnos", SqlDbType.NVarChar, 250)
        params(13).Direction = ParameterDirection.Input
        ' Both @previous/@pregnos and @enrolled/@enos take their numbers from the same ssearch
        ' box; each pair gets 1 and that text only when its own radio button is checked, and
        ' DBNull otherwise.
        If rbregistered.Checked = True Then
            params(12).Value = 1
            params(13).Value = ssearch.Text
        Else
            params(12).Value = System.DBNull.Value
            params(13).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(12))
        cmd.Parameters.Add(params(13))

        params(14) = New SqlClient.SqlParameter("@enrolled", SqlDbType.Bit)
        params(14).Direction = ParameterDirection.Input
        params(15) = New SqlClient.SqlParameter("@enos", SqlDbType.NVarChar, 250)
        params(15).Direction = ParameterDirection.Input
        If rbenroled.Checked = True Then
            params(14).Value = 1
            params(15).Value = ssearch.Text
        Else
            params(14).Value = System.DBNull.Value
            params(15).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(14))
        cmd.Parameters.Add(params(15))

        params(16) = New SqlClient.SqlParameter("@percent", SqlDbType.NVarChar, 50)
        params(16).Direction = ParameterDirection.Input
        params(16).Value = System.DBNull.Value
        cmd.Parameters.Add(params(16))

        dt = New DataTable
        dt = getsdatap("sp_insertpart4", cmd)
        ' Only the first cell of the first row is examined; if the procedure returns no rows the
        ' save is treated as successful and "" is returned.
        If dt.Rows.Count > 0 Then
            res = dt.Rows(0).Item(0).ToString
            If InStr(res.ToString, "Error") > 0 Then
                If InStr(res, " at ") > 0 Then
                    res = res.ToString.Substring(0, InStr(res, " at ") - 1)
                End If

                ' The procedure text is appended with no separator, giving for example "Error in
                ' saving personal Details.Error: duplicate".
                msg = "Error in saving personal Details." + res.ToString

            End If
        End If

        Return msg
    End Function
    ''' <summary>
    ''' Sends the candidate's own mobile, mail and mailing address to sp_insertpart5Q1 and returns
    ''' "" or a fixed error message; unlike insertpersonal, the procedure's own error text is not
    ''' included.
    ''' </summary>
    Private Function insertprimarycom() As String
        'write code for primary communication
        Dim cmd As SqlClient.SqlCommand
        Dim dt As DataTable
        Dim msg As String = ""
        cmd = New SqlClient.SqlCommand
        Dim params(8) As SqlClient.SqlParameter

        params(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = tregnot.Text
        cmd.Parameters.Add(params(0))

        params(1) = New SqlClient.SqlParameter("@cmobile", SqlDbType.NVarChar, 20)
        params(1).Direction = ParameterDirection.Input
        ' An empty mobile is sent as an empty string, not DBNull, unlike the other optional fields
        ' in this function.
        If cmobile.Text <> "" Then
            params(1).Value = cmobile.Text
        Else
            params(1).Value = ""
        End If
        cmd.Parameters.Add(params(1))

        params(2) = New SqlClient.SqlParameter("@cmail", SqlDbType.NVarChar, 250)
        params(2).Direction = ParameterDirection.Input
        If cmail.Text <> "" Then
            params(2).Value = cmail.Text
        Else
            params(2).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(2))

        params(3) = New SqlClient.SqlParameter("@ma1", SqlDbType.NVarChar, 500)
        params(3).Direction = ParameterDirection.Input
        ' Address fields are trimmed before both the empty test and ProperCase, so a box holding
        ' only spaces is sent as DBNull.
        If Trim(cal1.Text) <> "" Then
            params(3).Value = StrConv(Trim(cal1.Text), VbStrConv.ProperCase)
        Else
            params(3).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(3))

        params(4) = New SqlClient.SqlParameter("@ma2", SqlDbType.NVarChar, 500)
        params(4).Direction = ParameterDirection.Input
        If Trim(cal2.Text) <> "" Then
            params(4).Value = StrConv(Trim(cal2.Text), VbStrConv.ProperCase)
        Else
            params(4).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(4))

        params(5) = New SqlClient.SqlParameter("@mcity", SqlDbType.NVarChar, 500)
        params(5).Direction = ParameterDirection.Input
        If Trim(cacity.Text) <> "" Then
            params(5).Value = StrConv(Trim(cacity.Text), VbStrConv.ProperCase)
        Else
            params(5).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(5))

        params(6) = New SqlClient.SqlParameter("@mstate", SqlDbType.NVarChar, 500)
        params(6).Direction = ParameterDirection.Input
        If Trim(cmbstate.Text) <> "" Then
            params(6).Value = StrConv(Trim(cmbstate.Text), VbStrConv.ProperCase)
        Else
            params(6).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(6))

        params(7) = New SqlClient.SqlParameter("@mpin", SqlDbType.NVarChar, 6)
        params(7).Direction = ParameterDirection.Input
        ' The pin code is tested after trimming but sent as typed; the parameter size is 6.
        If Trim(capin.Text) <> "" Then
            params(7).Value = capin.Text
        Else
            params(7).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(7))
        params(8) = New SqlClient.SqlParameter("@mcountry", SqlDbType.NVarChar, 500)
        params(8).Direction = ParameterDirection.Input
        If Trim(cmbCountry.Text) <> "" Then
            params(8).Value = StrConv(Trim(cmbCountry.Text), VbStrConv.ProperCase)
        Else
            params(8).Value = System.DBNull.Value
        End If
        cmd.Parameters.Add(params(8))

        dt = New DataTable
        dt = getsdatap("sp_insertpart5Q1", cmd)
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then

                msg = "Error in saving primary communication details."

            End If
        End If

        Return msg
    End Function

    ''' <summary>
    ''' Sends the registration number and the school id from schid to sp_insertpart7Q, returning ""
    ''' or "Error in saving school details." followed by the procedure's error text cut before " at
    ''' ".
    ''' </summary>
    Private Function insertschool() As String
        'write code for school details
        Dim cmd As SqlClient.SqlCommand
        Dim dt As DataTable
        Dim msg As String = ""
        cmd = New SqlClient.SqlCommand
        Dim params(1) As SqlClient.SqlParameter

        params(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = tregnot.Text
        cmd.Parameters.Add(params(0))

        params(1) = New SqlClient.SqlParameter("@schid", SqlDbType.NVarChar, 50)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = schid.Text


        cmd.Parameters.Add(params(1))

        dt = New DataTable
        dt = getsdatap("sp_insertpart7Q", cmd)
        Dim res As String
        If dt.Rows.Count > 0 Then
            res = dt.Rows(0).Item(0).ToString
            If InStr(res.ToString, "Error") > 0 Then
                If InStr(res, " at ") > 0 Then
                    res = res.ToString.Substring(0, InStr(res, " at ") - 1)
                End If


                msg = "Error in saving school details." + res.ToString

            End If
        End If

        Return msg
    End Function

    ''' <summary>
    ''' Delegates the save to insertpart11 and wraps any error it returns in a preferred-contact
    ''' message.
    ''' </summary>
    Private Function insertpreferred() As String
        Dim msg As String = ""

        'write code for primary Preferred Contact
        msg = insertpart11(tregnot.Text)
        ' insertpart11 only returns "" or "Error in saving primary communication details.", which
        ' has no " at ", so on failure the result is "Error in saving preferred contact
        ' details.Error in saving primary communication details.".
        If InStr(msg.ToString, "Error") > 0 Then
            If InStr(msg, " at ") > 0 Then
                msg = msg.ToString.Substring(0, InStr(msg, " at ") - 1)
            End If

            msg = "Error in saving preferred contact details." + msg.ToString

        End If

        Return msg
    End Function

    ''' <summary>
    ''' Runs sp_insertpart1 through enrcheck4 with a prepared parameter array and returns the first
    ''' cell of the result as it is, or "" when there are no rows; no error check is made here, so
    ''' the caller must inspect the text.
    ''' </summary>
    Private Function insertpart1(ByVal params() As SqlClient.SqlParameter) As String
        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart1", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg
    End Function

    ''' <summary>
    ''' Same pattern as insertpart1, for sp_insertpart8.
    ''' </summary>
    Private Function insertpart8(ByVal params() As SqlClient.SqlParameter) As String
        Dim dt As DataTable
        Dim msg As String = ""
        dt = New DataTable
        dt = enrcheck4("sp_insertpart8", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg

    End Function
    ''' <summary>
    ''' Same pattern as insertpart1, for sp_insertpart2Q.
    ''' </summary>
    Private Function insertpart2(ByVal params() As SqlClient.SqlParameter) As String
        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart2Q", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg


    End Function

    ''' <summary>
    ''' Same pattern as insertpart1, for sp_insertpart3Q1.
    ''' </summary>
    Private Function insertpart3(ByVal params() As SqlClient.SqlParameter) As String

        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart3Q1", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg

    End Function
    ''' <summary>
    ''' Calls the same procedure as insertpersonal, sp_insertpart4, but through enrcheck4 with
    ''' caller-built parameters and without the error check.
    ''' </summary>
    Private Function insertpart4(ByVal params() As SqlClient.SqlParameter) As String

        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart4", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg

    End Function
    ''' <summary>
    ''' Calls the same procedure as insertprimarycom, sp_insertpart5Q1, through enrcheck4 and
    ''' returns the raw first cell.
    ''' </summary>
    Private Function insertpart5(ByVal params() As SqlClient.SqlParameter) As String

        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart5Q1", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg

    End Function
    ''' <summary>
    ''' Calls the same procedure as insertschool, sp_insertpart7Q, through enrcheck4 and returns the
    ''' raw first cell.
    ''' </summary>
    Private Function insertpart7(ByVal params() As SqlClient.SqlParameter) As String

        Dim dt As DataTable
        Dim msg As String = ""

        dt = New DataTable
        dt = enrcheck4("sp_insertpart7Q", params)
        If dt.Rows.Count > 0 Then
            msg = dt.Rows(0).Item(0).ToString
        End If
        Return msg

    End Function
    ''' <summary>
    ''' Picks one preferred mobile and one preferred mail, each with a label saying whose it is, and
    ''' saves them with the given registration number through sp_insertpart11.
    ''' </summary>
    Private Function insertpart11(ByVal regno As String) As String
        Dim cmd As SqlClient.SqlCommand
        Dim dt As DataTable
        Dim msg As String = ""
        cmd = New SqlClient.SqlCommand
        Dim params(4) As SqlClient.SqlParameter
        Dim pmob As String = ""
        Dim pmobof As String = ""
        ' The three checks are separate Ifs, so if more than one of them were checked the last
        ' matching one would win. When the chosen mobile box is empty, pmob and pmobof stay "",
        ' and empty strings rather than DBNull are sent.
        If rbpmob1.Checked = True Then
            If cmobile.Text <> "" Then
                pmob = cmobile.Text
                pmobof = "Candidate"
            End If
        End If
        If rbpmob2.Checked = True Then
            If fmobile.Text <> "" Then
                pmob = fmobile.Text
                pmobof = "Father"
            End If
        End If
        If rbpmob3.Checked = True Then
            If mmobile.Text <> "" Then
                pmob = mmobile.Text
                pmobof = "Mother"
            End If
        End If

        Dim pmail As String = ""
        Dim pmailof As String = ""
        If rbpmail1.Checked = True Then
            ' A mail address is used only when IsValidEmail1 returns True for it; otherwise pmail
            ' and pmailof stay "" even though a radio button is checked.
            If IsValidEmail1(cmail.Text) = True Then
                pmail = cmail.Text
                pmailof = "Candidate"
            End If
        End If
        If rbpmail2.Checked = True Then
            If IsValidEmail1(fmail.Text) = True Then
                pmail = fmail.Text
                pmailof = "Father"
            End If
        End If
        If rbpmail3.Checked = True Then
            If IsValidEmail1(mmail.Text) = True Then
                pmail = mmail.Text
                pmailof = "Mother"
            End If
        End If

        params(0) = New SqlClient.SqlParameter("@regno", SqlDbType.NVarChar, 20)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = regno
        cmd.Parameters.Add(params(0))


        params(1) = New SqlClient.SqlParameter("@pmobile", SqlDbType.NVarChar, 20)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = pmob
        cmd.Parameters.Add(params(1))

        params(2) = New SqlClient.SqlParameter("@pmobileof", SqlDbType.NVarChar, 50)
        params(2).Direction = ParameterDirection.Input
        params(2).Value = pmobof
        cmd.Parameters.Add(params(2))

        params(3) = New SqlClient.SqlParameter("@pmail", SqlDbType.NVarChar, 250)
        params(3).Direction = ParameterDirection.Input
        params(3).Value = pmail
        cmd.Parameters.Add(params(3))
        params(4) = New SqlClient.SqlParameter("@pmailof", SqlDbType.NVarChar, 50)
        params(4).Direction = ParameterDirection.Input
        params(4).Value = pmailof
        cmd.Parameters.Add(params(4))

        dt = New DataTable
        dt = getsdatap("sp_insertpart11", cmd)
        If dt.Rows.Count > 0 Then
            ' Any first cell containing "Error" becomes this fixed message, and the procedure's
            ' own text is dropped.
            If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then

                msg = "Error in saving primary communication details."

            End If
        End If

        Return msg
    End Function
    ''' <summary>
    ''' Closes the form without calling any of the save functions in this file.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class

' Records a transfer fee for the enrollment in current_eno. When the form loads, it fills cmbbank
' with bank names from sp_getbank. Each time the amount changes, the amount is split into a fee
' part and a tax part. Button2 then saves through three stored-procedure calls in order: the fee
' due, then the payment instrument, then finalising, stopping at the first result whose first cell
' contains "Error". The split values pass from the amount handler to the save only through the
' tfee and ttax text boxes, so the save sends whatever those boxes last held.
Imports System
Imports System.Data
Imports System.Math
Imports System.Data.SqlClient
Imports System.Globalization

Public Class Transferfee

    Private Sub Transferfee_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim dt As New DataTable
        Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("sp_getbank")

        cmd.CommandType = CommandType.StoredProcedure
        Dim adp As SqlClient.SqlDataAdapter = New SqlClient.SqlDataAdapter(cmd)
        cmd.Connection = OpenConnection()
        Try
            adp.Fill(dt)
        Catch ex As Exception
            ' A failed fill leaves dt with no schema, so one text column is added to hold the
            ' exception text; the check below then finds "Error" in the first cell and shows it
            ' instead of loading banks.
            dt.Columns.Add("desc", Type.GetType("System.String"))
            dt.Rows.Add("Error " & ex.ToString)
        End Try
        ' The exception is caught above, so the connection is closed whether or not the fill
        ' succeeded.
        CloseConnection(cmd.Connection)

        ' An empty result leaves the bank list unchanged and shows no message.
        If dt.Rows.Count > 0 Then
            If InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
                MsgBox(dt.Rows(0)(0).ToString)
                Exit Sub
            Else
                cmbbank.Items.Clear()
                For i = 0 To dt.Rows.Count - 1
                    ' Only the first column of each row is used as the bank name.
                    cmbbank.Items.Add(dt.Rows(i)(0).ToString)
                Next
            End If
        End If
    End Sub

    Private Sub tamt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tamt.TextChanged
        ' Val reads blank or non-numeric text as 0, so such input passes the range check and gives
        ' a zero fee and tax.
        If Val(tamt.Text) >= 0 And Val(tamt.Text) <= 5000 Then
            ' The amount is treated as tax-inclusive and divided by 1 + STRATE/100 to get the fee;
            ' if STRATE were 18, an amount of 1180 gives 1180 / 1.18 = 1000. Math.Round on a
            ' Double rounds halves to the nearest even number.
            tfee.Text = Math.Round(Val(tamt.Text) / Convert.ToDouble((CDec(1) + (STRATE / Convert.ToDecimal(100)))), 0)
            ' Tax is what remains after the rounded fee, so for a whole-number amount fee plus tax
            ' always equals the amount: 1180 - 1000 = 180.
            ttax.Text = Math.Round(Val(tamt.Text) - Val(tfee.Text), 0)
        Else
            MsgBox("Transfer fee should be less than 5000")
            ' Setting the text raises TextChanged again with 0, which is in range and sets fee and
            ' tax to 0.
            tamt.Text = 0
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Input checks below re-enable the button on an early exit; other exit paths leave it
        ' disabled, so a second save attempt after them needs the form reopened.
        Button2.Enabled = False
        Dim duedate As String = ""

        ' A blank date is allowed and sends an empty duedate to both inserts.
        If Not Trim(tdate.Text) = "" Then
            Try
                ' The text must be exactly eight digits in day, month, year order with no
                ' separators; anything else throws and is reported as a conversion error.
                Dim idate1 As DateTime = DateTime.ParseExact(Trim(tdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                ' Reformatted as year-month-day text because both parameters that carry it are
                ' VarChar.
                duedate = Convert.ToDateTime(idate1).ToString("yyyy-MM-dd")
                ' Today has no time part, so a date equal to today is accepted.
                If idate1 > Today Then
                    MsgBox("DD/CDC date can't be for future date")
                    Button2.Enabled = True
                    Exit Sub
                End If
            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Button2.Enabled = True
                Exit Sub
            End Try
        End If

        ' Instrument number and bank must both be filled; cmbmode is not checked and may be sent
        ' empty.
        If (Not Trim(tins.Text) = "" And Not Trim(cmbbank.Text) = "" And Not Trim(cmbbank.Text) = "") Then
            Dim param1(7) As SqlParameter
            param1(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            param1(0).Direction = ParameterDirection.Input
            param1(0).Value = (current_eno)

            param1(1) = New SqlParameter("@scholtype", SqlDbType.VarChar, 50)
            param1(1).Direction = ParameterDirection.Input
            param1(1).Value = "- Transfer Fee"

            param1(2) = New SqlParameter("@feehead", SqlDbType.VarChar, 25)
            param1(2).Direction = ParameterDirection.Input
            param1(2).Value = "AD"

            param1(3) = New SqlParameter("@amt", SqlDbType.Int)
            param1(3).Direction = ParameterDirection.Input
            ' The fee part from tamt_TextChanged, without tax; the rate goes separately in @st.
            param1(3).Value = Val(tfee.Text)

            param1(4) = New SqlParameter("@st", SqlDbType.Decimal, 12, 2)
            param1(4).Direction = ParameterDirection.Input
            param1(4).Value = STRATE

            param1(5) = New SqlParameter("@duedate", SqlDbType.VarChar, 20)
            param1(5).Direction = ParameterDirection.Input
            param1(5).Value = duedate

            param1(6) = New SqlParameter("@mode", SqlDbType.VarChar, 20)
            param1(6).Direction = ParameterDirection.Input
            param1(6).Value = cmbmode.Text

            param1(7) = New SqlParameter("@feecategory", SqlDbType.VarChar, 50)
            param1(7).Direction = ParameterDirection.Input
            param1(7).Value = "Course Fee"

            Dim dtf As New DataTable
            ' The due is written before the payment, so an error here stops the save before any
            ' payment row is inserted.
            dtf = enrcheck("[sp_inserttransferdue]", param1)
            If dtf.Rows.Count > 0 Then
                If InStr(dtf.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox(dtf.Rows(0)(0).ToString)
                    Exit Sub
                End If
            End If

            Dim param(15) As SqlParameter
            param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = (current_eno)
            param(1) = New SqlParameter("@mode", SqlDbType.VarChar, 50)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = (cmbmode.Text)
            param(2) = New SqlParameter("@insno", SqlDbType.VarChar, 25)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = Trim(tins.Text)
            param(3) = New SqlParameter("@dated", SqlDbType.VarChar, 10)
            param(3).Direction = ParameterDirection.Input
            param(3).Value = (duedate)
            param(4) = New SqlParameter("@drawnfrom", SqlDbType.VarChar, 100)
            param(4).Direction = ParameterDirection.Input
            param(4).Value = (cmbbank.Text)
            param(5) = New SqlParameter("@insamount", SqlDbType.Int)
            param(5).Direction = ParameterDirection.Input
            ' Full amount; @insdue and @instax below carry its fee and tax split as computed in
            ' the amount handler.
            param(5).Value = (Val(tamt.Text))
            param(6) = New SqlParameter("@insdue", SqlDbType.Int)
            param(6).Direction = ParameterDirection.Input
            param(6).Value = (Val(tfee.Text))
            param(7) = New SqlParameter("@instax", SqlDbType.Int)
            param(7).Direction = ParameterDirection.Input
            param(7).Value = (Val(ttax.Text))
            param(8) = New SqlParameter("@cat", SqlDbType.VarChar, 50)
            param(8).Direction = ParameterDirection.Input
            param(8).Value = "Course Fee"

            param(9) = New SqlParameter("@grem", SqlDbType.VarChar, 50)
            param(9).Direction = ParameterDirection.Input
            param(9).Value = "Transfer Fee"
            param(10) = New SqlParameter("@eby", SqlDbType.VarChar, 50)
            param(10).Direction = ParameterDirection.Input
            param(10).Value = (DEFAULTUSER)
            param(11) = New SqlParameter("@ccode", SqlDbType.VarChar, 50)
            param(11).Direction = ParameterDirection.Input
            param(11).Value = DEFAULTRCCODE
            param(12) = New SqlParameter("@enteron", SqlDbType.VarChar, 10)
            param(12).Direction = ParameterDirection.Input
            ' Entry date is today's date as year-month-day text.
            param(12).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
            param(13) = New SqlParameter("@payid", SqlDbType.VarChar, 50)
            param(13).Direction = ParameterDirection.Input
            param(13).Value = "99"
            param(14) = New SqlParameter("@splitid", SqlDbType.VarChar, 50)
            param(14).Direction = ParameterDirection.Input
            param(14).Value = "99"
            param(15) = New SqlParameter("@fav", SqlDbType.VarChar, 50)
            param(15).Direction = ParameterDirection.Input
            param(15).Value = "FEE FL DBS"
            Dim dt1 As New DataTable
            dt1 = enrcheck("sp_insertpaymentsn_trans", param)
            ' An empty result from the payment insert is treated as a failure, unlike the finalise
            ' call.
            If dt1.Rows.Count > 0 Then
                If InStr(dt1.Rows(0)(0).ToString, "Error") > 0 Then
                    MsgBox("Please report Error with screen shot to feedesk.admin@school.example" & dt1.Rows(0)(0).ToString)
                    Exit Sub
                Else


                    Dim param3(0) As SqlParameter
                    param3(0) = New SqlParameter("@eno", SqlDbType.VarChar, 25)
                    param3(0).Direction = ParameterDirection.Input
                    param3(0).Value = (current_eno)

                    Dim dt2 As New DataTable
                    ' Reached only when the payment insert returned rows without "Error" in the
                    ' first cell.
                    dt2 = enrcheck("[sp_finalisecentre]", param3)
                    ' Any non-error row is reported as finalised; no rows at all is reported as a
                    ' plain save.
                    If dt2.Rows.Count > 0 Then
                        If InStr(dt2.Rows(0)(0).ToString, "Error") > 0 Then
                            MsgBox("Error in finalise")
                            Exit Sub
                        Else
                            MsgBox("Finalised")
                            Exit Sub
                        End If
                    Else
                        MsgBox("Successfully saved. Please Edit the enrollment number, to view the transfer fee acknowledgement.")
                    End If
                End If
            Else
                MsgBox("Error in Insert, Feedetails not saved")
            End If

        Else
            ' A missing instrument number or bank exits without a message, and the button is
            ' re-enabled so the user can fill them in and retry.
            Button2.Enabled = True
        End If
    End Sub
End Class

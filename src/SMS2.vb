' Validates a bulk-SMS request entered on this form and asks the database how many mobile numbers
' match it. The proceed handler parses a ddMMyyyy date range, optional comma-separated centre and
' class lists and one category radio button, then passes them as five parameters to the stored
' procedure "sp_getmobilesforxml1" through global1.enrcheck5. Each passed check appends a note to
' tstatus. Only after rows come back does it require a message text and a schedule at least 30
' minutes ahead.
Imports System.Data.SqlClient
Imports System.Globalization

Public Class SMS2

    Private Sub Bproceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bproceed.Click

        ' Clearing first means the status trail reflects only this click.
        tstatus.Text = ""
        ' Both fields must differ from their placeholder; if either still shows it, the click does
        ' nothing and gives no message.
        If tdf.Text <> "ddMMyyyy" And tdt.Text <> "ddMMyyyy" Then

            Dim ids As String = ""

            If Trim(tdf.Text) <> "" And tdf.Text <> "ddMMyyyy" Then
                Try
                    Dim results As DateTime = DateTime.ParseExact(Trim(tdf.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim d3 As DateTime = Convert.ToDateTime(results)
                    ' Zero-padded yyyy-MM-dd text sorts the same way as the dates themselves,
                    ' which the range check relies on.
                    ids = d3.ToString("yyyy-MM-dd")
                Catch Excep As Exception
                    MsgBox("From Date Conversion Error.")
                    Return
                End Try
            End If

            Dim ids2 As String = ""
            If Trim(tdt.Text) <> "" And tdt.Text <> "ddMMyyyy" Then
                Try
                    Dim results As DateTime = DateTime.ParseExact(Trim(tdt.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim d3 As DateTime = Convert.ToDateTime(results)
                    ids2 = d3.ToString("yyyy-MM-dd")
                Catch Excep As Exception
                    MsgBox("To Date Conversion Error.")
                    Return
                End Try
            End If

            ' This is a string comparison. An empty from-date leaves ids as "", and no non-empty
            ' ids2 sorts below "", so a to-date on its own always passes.
            If ids2 <> "" And ids2 < ids Then
                MsgBox("Invalid Date Range.")
                Return
            End If
            tstatus.Text = "Date Range Cleared ..."

            If Trim(tcentre.Text) <> "" And tcentre.Text <> "comma seperated" Then
                tcentre.Text = Trim(tcentre.Text)
                tstatus.Text = tstatus.Text + "Studycentre Opted ..."
            End If

            If Trim(tclass.Text) <> "" And tclass.Text <> "comma seperated" Then
                tclass.Text = Trim(tclass.Text)
                tstatus.Text = tstatus.Text + "Class Opted ..."
            End If

            ' At least one category is required. If several were checked, the ElseIf chain below
            ' takes the first in the order R, A, NA, S, SNJ, NS.
            If rbR.Checked = False And rbA.Checked = False And rbNA.Checked = False And rbS.Checked = False And rbNS.Checked = False And rbSNJ.Checked = False Then
                MsgBox("Please select the category!")
                Return
            End If


            ' Declaring an upper bound of 4 gives five slots, 0 to 4, one per procedure parameter.
            Dim param(4) As SqlParameter

            param(0) = New SqlParameter("@td1", SqlDbType.VarChar, 10)
            param(0).Direction = ParameterDirection.Input
            ' Length 10 exactly fits yyyy-MM-dd. An omitted date is sent as an empty string,
            ' whereas an omitted centre or class is sent as DBNull.
            param(0).Value = ids

            param(1) = New SqlParameter("@td2", SqlDbType.VarChar, 10)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = ids2

            param(2) = New SqlParameter("@centre", SqlDbType.VarChar, 500)
            param(2).Direction = ParameterDirection.Input
            If Trim(tcentre.Text) = "" Or tcentre.Text = "comma seperated" Then
                param(2).Value = DBNull.Value
            Else
                param(2).Value = tcentre.Text
            End If

            param(3) = New SqlParameter("@class", SqlDbType.VarChar, 500)
            param(3).Direction = ParameterDirection.Input
            If Trim(tclass.Text) = "" Or tclass.Text = "comma seperated" Then
                param(3).Value = DBNull.Value
            Else
                param(3).Value = tclass.Text
            End If

            param(4) = New SqlParameter("@category", SqlDbType.VarChar, 50)
            param(4).Direction = ParameterDirection.Input
            If rbR.Checked = True Then
                tstatus.Text = tstatus.Text + "Registered ..."
                param(4).Value = "Registered"
            ElseIf rbA.Checked = True Then
                tstatus.Text = tstatus.Text + "Appeared ..."
                param(4).Value = "Appeared"
            ElseIf rbNA.Checked = True Then
                tstatus.Text = tstatus.Text + "Not Appeared ..."
                param(4).Value = "Not Appeared"
            ElseIf rbS.Checked = True Then
                tstatus.Text = tstatus.Text + "Selected ..."
                param(4).Value = "Selected"
            ElseIf rbSNJ.Checked = True Then
                tstatus.Text = tstatus.Text + "Selected Not Joined ..."
                param(4).Value = "Selected Not Joined"
            ElseIf rbNS.Checked = True Then
                tstatus.Text = tstatus.Text + "Not Selected ..."
                param(4).Value = "Not Selected"
            End If

            Dim ds As New DataTable
            ds = global1.enrcheck5("sp_getmobilesforxml1", param)
            If ds.Rows.Count > 0 Then

                ' Column 0 of the first row is reported as the count of matching numbers.
                tstatus.Text = tstatus.Text + " " + ds.Rows(0).Item(0).ToString + " mobile numbers found"

                ' Only an exactly empty message is rejected, so whitespace-only text passes.
                If rtmsg.Text = "" Then
                    MsgBox("SMS message can not be empty")
                    Return
                End If

                Dim scd As String = ""
                If Trim(tsched.Text) <> "" And tsched.Text <> "ddMMyyyy HH:mm" Then
                    Try
                        Dim results As DateTime = DateTime.ParseExact(Trim(tsched.Text), "ddMMyyyy HH:mm", CultureInfo.InvariantCulture)
                        ' Compared with local Now, so 30 minutes from now is the earliest accepted
                        ' time. The Return inside Try leaves the handler without reaching the
                        ' Catch.
                        If results < DateAdd(DateInterval.Minute, 30, Now) Then
                            MsgBox("Schedule should be atleast 30 minutes ahead of now")
                            Return
                        End If
                        Dim d3 As DateTime = Convert.ToDateTime(results)
                        ' Output uses yyyyMMdd HH:mm, a different layout from the input.
                        scd = d3.ToString("yyyyMMdd HH:mm")
                    Catch Excep As Exception
                        MsgBox("Schedule Date Conversion Error.")
                        Return
                    End Try
                ElseIf tsched.Text = "ddMMyyyy HH:mm" Then

                End If


                ' A blank or placeholder schedule leaves scd empty, so a schedule is in effect
                ' mandatory.
                If scd = "" Then
                    MsgBox("Schedule time Error")
                    Return
                Else

                End If

            Else
                MsgBox("No Data found")
                Return
            End If



        Else

        End If

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub


    Private Sub rtmsg_TextChanged(sender As Object, e As EventArgs) Handles rtmsg.TextChanged

    End Sub
End Class

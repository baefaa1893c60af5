' Collects SMS audience filters and a message on a Windows form, checks them, and passes them to
' stored procedures through the enrcheck and enrcheck6 helpers. It then asks an SMS gateway over
' HTTP to pick up the batch. Bproceed_Click runs the whole flow in order: required radio choices,
' eight filter parameters and a recipient count, schedule and message checks, a second procedure
' call, then the gateway request whose XML reply is shown to the user. Text boxes share
' placeholder strings ("comma seperated", "ddMMyyyy", "ddMMyyyy HH:mm") that focus handlers put in
' and take out, and the submit code treats a placeholder as an empty box. Lurl holds a
' "C"-plus-minute timestamp that names the XML file the gateway is pointed at.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports System.Globalization
Imports System.Linq
Imports System.Text.RegularExpressions
Imports System.Net
Imports System.IO
Imports System.Xml
Imports ExcelExportJ
Public Class SMS

    ''' <summary>
    ''' The button is disabled first so a second click cannot start another submission while this
    ''' one waits on the database or the gateway. Every Exit Sub below still runs the Finally block,
    ''' which turns the button back on.
    ''' </summary>
    Private Sub Bproceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Bproceed.Click
        Try
        Bproceed.Enabled = False
        Lstat.Text = "."
        Lurl.Text = ""
        Me.Cursor = Cursors.WaitCursor
        ' Stops before any database work unless one option in each radio pair is chosen.
        If rbpr.Checked = False And rbtr.Checked = False Then
            MsgBox("Please click Promotional or Transactional")
            Exit Sub
        End If
        If rbreg.Checked = False And rbenr.Checked = False Then
            MsgBox("Please click Registered or Enrolled")
            Exit Sub
        End If
        ' Eight inputs (indexes 0 to 7) feed the count query. Each comma-separated filter box maps
        ' to DBNull when it is blank or still shows its placeholder, so the procedure gets no
        ' value for that filter.
        Dim parms(7) As SqlParameter
        parms(0) = New SqlParameter("@class", SqlDbType.VarChar, 500)
        parms(0).Direction = ParameterDirection.Input
        If Trim(tclass.Text) = "" Or tclass.Text = "comma seperated" Then
            parms(0).Value = DBNull.Value
        Else
            parms(0).Value = tclass.Text
        End If
        parms(1) = New SqlParameter("@centre", SqlDbType.VarChar, 500)
        parms(1).Direction = ParameterDirection.Input
        If Trim(tcentre.Text) = "" Or tcentre.Text = "comma seperated" Then
            parms(1).Value = DBNull.Value
        Else
            parms(1).Value = tcentre.Text
        End If
        parms(2) = New SqlParameter("@category", SqlDbType.VarChar, 500)
        parms(2).Direction = ParameterDirection.Input
        If Trim(tcategory.Text) = "" Or tcategory.Text = "comma seperated" Then
            parms(2).Value = DBNull.Value
        Else
            parms(2).Value = tcategory.Text
        End If
        parms(3) = New SqlParameter("@program", SqlDbType.VarChar, 500)
        parms(3).Direction = ParameterDirection.Input
        If Trim(tprogram.Text) = "" Or tprogram.Text = "comma seperated" Then
            parms(3).Value = DBNull.Value
        Else
            parms(3).Value = tprogram.Text
        End If
        parms(4) = New SqlParameter("@enrolled", SqlDbType.Bit)
        parms(4).Direction = ParameterDirection.Input
        ' Enrolled sends 1 and Registered sends 0; the earlier check guarantees one of the two is
        ' chosen.
        If rbenr.Checked Then
            parms(4).Value = 1
        Else
            parms(4).Value = 0
        End If
        Dim sdf As String = ""
        ' Dates are typed as ddMMyyyy and sent on as ISO text, so "05032024" parses to 5 March
        ' 2024 and is sent as "2024-03-05". Text that fails ParseExact aborts the whole
        ' submission.
        If Trim(tdf.Text) <> "" And tdf.Text <> "ddMMyyyy" Then
            Try
                Dim d As Date = Date.ParseExact(Trim(tdf.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                sdf = Convert.ToDateTime(d).ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("From Date Conversion Error.")
                Exit Sub
            End Try
        End If
        ' VarChar(10) fits the yyyy-MM-dd form exactly; a blank or placeholder date goes as
        ' DBNull.
        parms(5) = New SqlParameter("@td1", SqlDbType.VarChar, 10)
        parms(5).Direction = ParameterDirection.Input
        If sdf = "" Then
            parms(5).Value = DBNull.Value
        Else
            parms(5).Value = sdf
        End If
        Dim sdt As String = ""
        If Trim(tdt.Text) <> "" And tdt.Text <> "ddMMyyyy" Then
            Try
                Dim d As Date = Date.ParseExact(Trim(tdt.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                sdt = Convert.ToDateTime(d).ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("To Date Conversion Error.")
                Exit Sub
            End Try
        End If
        parms(6) = New SqlParameter("@td2", SqlDbType.VarChar, 10)
        parms(6).Direction = ParameterDirection.Input
        If sdt = "" Then
            parms(6).Value = DBNull.Value
        Else
            parms(6).Value = sdt
        End If
        parms(7) = New SqlParameter("@testcentre", SqlDbType.VarChar, 900)
        parms(7).Direction = ParameterDirection.Input
        If Trim(ttc.Text) = "" Or ttc.Text = "comma seperated" Then
            parms(7).Value = DBNull.Value
        Else
            parms(7).Value = ttc.Text
        End If
        Dim dtc As New DataTable
        dtc = enrcheck("sp_getmobilesforxml", parms)
        ' The first cell of the first row is shown as the recipient count. An empty result ends
        ' the submission before the schedule or message is looked at.
        If dtc.Rows.Count > 0 Then
            Lstat.Text = dtc.Rows(0).Item(0).ToString + " mobile numbers found"
        Else
            MsgBox("No Data found")
            Exit Sub
        End If
        Dim tschedl As String = ""
        ' The schedule must parse as ddMMyyyy HH:mm and lie at least 30 minutes after the current
        ' time; "05032024 14:30" becomes "20240305 14:30". The placeholder branch leaves tschedl
        ' blank, and a blank schedule is rejected further down with "Schedule time Error".
        If Trim(tsched.Text) <> "" And tsched.Text <> "ddMMyyyy HH:mm" Then
            Try
                Dim d As Date = Date.ParseExact(Trim(tsched.Text), "ddMMyyyy HH:mm", System.Globalization.CultureInfo.InvariantCulture)
                If d < DateAdd(DateInterval.Minute, 30, Now) Then
                    MsgBox("Schedule should be atleast 30 minutes ahead of now")
                    Exit Sub
                End If
                tschedl = Convert.ToDateTime(d).ToString("yyyyMMdd HH:mm")
            Catch ex As Exception
                MsgBox("Schedule Date Conversion Error.")
                Exit Sub
            End Try
        ElseIf tsched.Text = "ddMMyyyy HH:mm" Then
        End If
        Dim parms1(1) As SqlParameter
        parms1(0) = New SqlParameter("@message", SqlDbType.VarChar, 1000)
        parms1(0).Direction = ParameterDirection.Input
        ' The message is checked only now, after the count query has already run. An empty text,
        ' or any character outside IsValidmsg's set, stops here.
        If rtmsg.Text = "" Then
            MsgBox("SMS message can not be empty")
            Exit Sub
        ElseIf Not IsValidmsg(rtmsg.Text) Then
            MsgBox("Invalid character's found in Message")
            Exit Sub
        Else
            parms1(0).Value = rtmsg.Text
        End If
        parms1(1) = New SqlParameter("@shedtime", SqlDbType.VarChar, 50)
        parms1(1).Direction = ParameterDirection.Input
        If tschedl = "" Then
            MsgBox("Schedule time Error")
            Exit Sub
        Else
            parms1(1).Value = tschedl

        End If
        ' Refreshed to the current minute so the XML file name used in the gateway URL matches
        ' this submission, e.g. "C202403051430" at 14:30 on 5 March 2024.
        Lurl.Text = "C" + Now.ToString("yyyyMMddHHmm")
        Me.Cursor = Cursors.WaitCursor
        Dim dl As New DataTable
        ' Same procedure name as the count query, but called through enrcheck6 with only the
        ' message and schedule. Any returned row is taken as the go-ahead for the gateway call; no
        ' rows ends with the "Unkown status" message.
        dl = enrcheck6("sp_getmobilesforxml", parms1)
        If dl.Rows.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim myhttp As HttpWebRequest = Nothing
            Dim myref As HttpWebResponse = Nothing
            Dim mystr As XmlTextReader = Nothing
            Dim url As String = ""
            Try
                ' The gateway is handed a URL under SmsXmlUrl whose file name is the Lurl value,
                ' so the two must agree.
                url = My.Settings.SmsGatewayUrl & "/api/v3/?method=sms.xml&api_key=YOUR_API_KEY&format=xml&xml=" & My.Settings.SmsXmlUrl & "/" + Lurl.Text + ".xml"
            Catch ex As Exception
                MsgBox("Error 0 " + ex.ToString)
                Exit Sub
            End Try
            Try
                ' This is a synchronous GET. Network failures and HTTP error statuses surface here
                ' as exceptions and end the submission.
                myhttp = (HttpWebRequest.Create(url))
                myref = (myhttp.GetResponse())
            Catch ex As Exception
                MsgBox("Submit Error " & ex.ToString)
                Exit Sub
            End Try
            Dim docc As XmlDocument = New XmlDocument
            Try
                Dim objReadStream As Stream = myref.GetResponseStream()
                mystr = New XmlTextReader(objReadStream)
                ' Clearing the resolver stops the reader from fetching external DTDs or entities
                ' while it loads the gateway's reply.
                mystr.XmlResolver = Nothing
                docc.Load(mystr)
            Catch ex As Exception
                MsgBox("Read Error " + ex.ToString)
                myref.Close()
                If mystr IsNot Nothing Then mystr.Close()
                Exit Sub
            End Try
            Try
                ' Shows the trimmed text of the first child of the first "message" element. A
                ' reply without one throws here and is reported as "Msg Error".
                Dim mg As XmlNodeList = docc.GetElementsByTagName("message")
                MsgBox(mg(0).ChildNodes.Item(0).InnerText.Trim())
            Catch ex As Exception
                MsgBox("Msg Error " + ex.ToString)
                myref.Close()
                mystr.Close()
                Exit Sub
            End Try
            Try
                ' On success the response and reader are closed and the form closes itself.
                myref.Close()
                mystr.Close()
                Me.Cursor = Cursors.Default
                Me.Close()
            Catch ex As Exception
                MsgBox("Errs " + ex.ToString)
            End Try
        Else
            MsgBox("Unkown status")
        End If
        Me.Cursor = Cursors.Default
        Finally
            ' Guarded because the success path has already closed the form; on every other exit
            ' path the button is re-enabled and the cursor reset.
            If Not Me.IsDisposed Then
                Bproceed.Enabled = True
                Me.Cursor = Cursors.Default
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Asks for a group ID and passes it, trimmed, to sp_deleteSMS, while Cancel or a blank entry
    ''' does nothing. An empty first cell in the reply means the schedule was deleted, other text is
    ''' shown as returned, and no rows means the status is unknown.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim strt As String = InputBox("Please enter the Group ID to Delete", "Delete GroupID")
        If Trim(strt) <> "" Then
            Dim parms(0) As SqlParameter
            parms(0) = New SqlParameter("@groupid", SqlDbType.VarChar, 50)
            parms(0).Direction = ParameterDirection.Input
            parms(0).Value = Trim(strt)
            Dim dt As New DataTable
            dt = enrcheck6("sp_deleteSMS", parms)
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item(0).ToString = "" Then
                    MsgBox("SMS Schedule Deleted.")
                Else
                    MsgBox(dt.Rows(0).Item(0).ToString)
                End If
            Else
                MsgBox("Unknown status")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each filter box has a GotFocus/LostFocus pair that removes the "comma seperated" placeholder
    ''' on entry and restores it when the box is left empty. This lets Bproceed_Click read the
    ''' placeholder as "no filter". Trim makes a box holding only spaces count as empty.
    ''' </summary>
    Private Sub tclass_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tclass.GotFocus
        If Trim(tclass.Text) = "comma seperated" Then
            tclass.Text = ""
        End If
    End Sub
    Private Sub tcentre_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcentre.GotFocus
        If Trim(tcentre.Text) = "comma seperated" Then
            tcentre.Text = ""
        End If
    End Sub
    Private Sub tcategory_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcategory.GotFocus
        If Trim(tcategory.Text) = "comma seperated" Then
            tcategory.Text = ""
        End If
    End Sub
    Private Sub tprogram_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tprogram.GotFocus
        If Trim(tprogram.Text) = "comma seperated" Then
            tprogram.Text = ""
        End If
    End Sub
    Private Sub tclass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tclass.LostFocus
        If Trim(tclass.Text) = "" Then
            tclass.Text = "comma seperated"
        End If
    End Sub
    Private Sub tcategory_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcategory.LostFocus
        If Trim(tcategory.Text) = "" Then
            tcategory.Text = "comma seperated"
        End If
    End Sub
    Private Sub tcentre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcentre.LostFocus
        If Trim(tcentre.Text) = "" Then
            tcentre.Text = "comma seperated"
        End If
    End Sub
    Private Sub tprogram_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tprogram.LostFocus
        If Trim(tprogram.Text) = "" Then
            tprogram.Text = "comma seperated"
        End If
    End Sub

    ''' <summary>
    ''' The schedule and date boxes compare without Trim, so a box holding only spaces keeps them
    ''' instead of getting the placeholder back. On submit such a box counts as blank.
    ''' </summary>
    Private Sub tsched_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsched.GotFocus
        If tsched.Text = "ddMMyyyy HH:mm" Then
            tsched.Text = ""
        End If
    End Sub
    Private Sub tsched_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsched.LostFocus
        If tsched.Text = "" Then
            tsched.Text = "ddMMyyyy HH:mm"
        End If
    End Sub

    Private Sub tsched_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsched.TextChanged

    End Sub
    Private Sub tdf_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdf.GotFocus
        If tdf.Text = "ddMMyyyy" Then
            tdf.Text = ""
        End If
    End Sub
    Private Sub tdf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdf.LostFocus
        If tdf.Text = "" Then
            tdf.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub tdf_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tdf.TextChanged

    End Sub
    Private Sub tdt_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdt.GotFocus
        If tdt.Text = "ddMMyyyy" Then
            tdt.Text = ""
        End If
    End Sub
    Private Sub tdt_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tdt.LostFocus
        If tdt.Text = "" Then
            tdt.Text = "ddMMyyyy"
        End If
    End Sub
    ''' <summary>
    ''' Each character is matched on its own against one character class. In that class, ",-." is a
    ''' range from ',' to '.', and \s admits spaces, tabs and line breaks. Any character outside the
    ''' class makes the result False, and an empty string returns True because the loop never runs.
    ''' </summary>
    Private Function IsValidmsg(ByVal strIn As String) As Boolean
        Dim isvalid As Boolean = True
        Dim charArray As Char() = strIn.ToCharArray()
        For i As Short = 0 To charArray.Length - 1
            If Not Regex.IsMatch(charArray(i), "^[0-9a-zA-Z%&'()*+,-.:;<=>?/{}!\s\[\]]") Then
                isvalid = False
            End If
        Next

        Return isvalid
    End Function
    ''' <summary>
    ''' Warns when the message box is left with bad characters and otherwise reports its length. It
    ''' does not stop focus from leaving; the blocking check is in Bproceed_Click.
    ''' </summary>
    Private Sub rtmsg_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles rtmsg.LostFocus
        If Not IsValidmsg(rtmsg.Text) Then
            MsgBox("Invalid character's found in Message")
            Label11.Text = ""
        Else
            Label11.Text = rtmsg.Text.ToString.Length & " chars found"
        End If
    End Sub

    Private Sub rtmsg_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rtmsg.TextChanged

    End Sub

    Private Sub ttc_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttc.GotFocus
        If Trim(ttc.Text) = "comma seperated" Then
            ttc.Text = ""
        End If
    End Sub

    Private Sub ttc_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttc.LostFocus
        If Trim(ttc.Text) = "" Then
            ttc.Text = "comma seperated"
        End If
    End Sub

    Private Sub ttc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ttc.TextChanged

    End Sub

    Private Sub tprogram_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tprogram.TextChanged

    End Sub

    ''' <summary>
    ''' Sets the first file-name stamp shown in Lurl. Bproceed_Click replaces it with a fresh one
    ''' before the gateway call.
    ''' </summary>
    Private Sub SMS_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Lurl.Text = "C" + Now.ToString("yyyyMMddHHmm")
    End Sub

    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

    End Sub

    ''' <summary>
    ''' Calls readfromurl directly, without any of the checks Bproceed_Click applies.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        readfromurl()
    End Sub
End Class

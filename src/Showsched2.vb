' Saves six checkbox states as a control-flag string for the program, test centre and date entered
' on the ShowSched form, then reloads and displays that schedule's status. binsert_Click builds
' the flags and converts the date from ddMMyyyy to yyyy-MM-dd. It then calls sp_updateschedules
' through enrcheck, followed by sp_getschedulestatus with the same three keys. A non-empty result
' either reports its error text or replaces Schedule's left split panel with Showsched1, whose
' grid is bound to the returned rows.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms.DataGridView
Imports System.Globalization

Public Class showsched2

    Private Sub binsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles binsert.Click

        ' One character is appended per checkbox, in the order c1, c2, c3, c11, c12, c13; for
        ' example, only c1 and c13 checked gives "100001".
        Dim strflag As String = ""

        If c1.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If

        If c2.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If

        If c3.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If


        If c11.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If

        If c12.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If

        If c13.Checked Then
            strflag += "1"
        Else
            strflag += "0"
        End If

        If strflag.Length = 6 Then

            'code to update
            Dim stestdate As String = "*"
            If ShowSched.tdate.Text <> "" And ShowSched.tdate.Text <> "*" Then

                'change to dd/mm/yyyy format to maintain nav sovereign format
                Try
                    ' The text must be exactly day, month and four-digit year with no separators;
                    ' any other form shows the message and leaves the click before either
                    ' procedure runs.
                    Dim dtParsed As DateTime = DateTime.ParseExact(Trim(ShowSched.tdate.Text), "ddMMyyyy", CultureInfo.InvariantCulture)
                    Dim da As Date = Convert.ToDateTime(dtParsed)
                    stestdate = da.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("Test Date Conversion Error.")
                    Return
                End Try
            End If

            Dim ds As New DataSet
            ' A VB array bound of 3 gives four slots, one per procedure parameter.
            Dim param(3) As SqlParameter
            param(0) = New SqlParameter("@programcode", SqlDbType.VarChar, 25)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = ShowSched.tprogram.Text

            param(1) = New SqlParameter("@testcentrecode", SqlDbType.VarChar, 100)
            param(1).Direction = ParameterDirection.Input
            param(1).Value = ShowSched.ttest.Text

            param(2) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
            param(2).Direction = ParameterDirection.Input
            param(2).Value = stestdate

            param(3) = New SqlParameter("@controlflag", SqlDbType.VarChar, 10)
            param(3).Direction = ParameterDirection.Input
            param(3).Value = strflag

            Dim dt As New DataTable
            Me.Cursor = Cursors.WaitCursor

            ' The table returned by the update is not inspected; the current status is read back
            ' by the second call instead.
            dt = enrcheck("sp_updateschedules", param)
            ShowSched.Lstat.Text = "."

            'get latest status.
            Dim paramc(2) As SqlParameter
            paramc(0) = New SqlParameter("@programcode", SqlDbType.VarChar, 25)
            paramc(0).Direction = ParameterDirection.Input
            paramc(0).Value = ShowSched.tprogram.Text

            paramc(1) = New SqlParameter("@testcentrecode", SqlDbType.VarChar, 100)
            paramc(1).Direction = ParameterDirection.Input
            paramc(1).Value = ShowSched.ttest.Text

            paramc(2) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
            paramc(2).Direction = ParameterDirection.Input
            paramc(2).Value = stestdate

            ds = New DataSet
            dt = New DataTable
            Me.Cursor = Cursors.WaitCursor

            dt = enrcheck("sp_getschedulestatus", paramc)
            If dt.Rows.Count > 0 Then
                ' An error is reported as text in the first column of the first row; any value
                ' containing "Error" is shown, and display stops there.
                If InStr(dt.Rows(0).Item(0).ToString, "Error") > 0 Then
                    MsgBox(dt.Rows(0).Item(0).ToString)
                    Me.Cursor = Cursors.Default
                    Exit Sub
                End If
                Try
                    ' This disposes whatever form is currently hosted; an empty panel throws, and
                    ' the exception is ignored.
                    Schedule.SplitContainer2.Panel1.Controls(0).Dispose()
                Catch ex As Exception

                End Try
                ' TopLevel must be False before the form can be added as a child control of the
                ' panel.
                Showsched1.TopLevel = False
                Schedule.SplitContainer2.Panel1.Controls.Clear()
                Schedule.SplitContainer2.Panel1.Controls.Add(Showsched1)
                Showsched1.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
                Showsched1.Dock = DockStyle.Fill
                Showsched1.Show()
                Showsched1.dgshow.DataSource = dt

                ShowSched.Lstat.Text = "Displaying " & dt.Rows.Count & " records."
                Me.Cursor = Cursors.Default

            Else
                ' With no rows, the previous display stays and the status label keeps ".".
                Me.Cursor = Cursors.Default
            End If
        Else
            MsgBox("Error in reading flags")
        End If

    End Sub
End Class

''' <summary>
''' Windows form that exports payment rows to an .xlsx file in the temp folder and then opens it.
''' The proceed handler calls getSqlData, which turns the two ddMMyyyy text boxes into yyyy-MM-dd
''' strings. The checked radio button picks one of two name strings for ExportToExcel3Param, and the
''' rows that come back go to ExportDataToExcel. PlsWaitListBox holds the status lines and a shared
''' Stopwatch times the run; changing either radio button hides and clears those lines. The date
''' boxes show the text ddMMyyyy as a placeholder while they are empty and unfocused.
''' </summary>
Public Class exppay

    Dim stopwatch As New Stopwatch()

    Private Sub exppay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.PlsWaitListBox.Visible = False
        Me.PlsWaitListBox.Items.Clear()
    End Sub

    Private Sub B_proceed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles B_proceed.Click
        Me.PlsWaitListBox.Items.Clear()
        Try
            Me.PlsWaitListBox.Visible = True
            ' The first status line is written straight after Start, so its elapsed time is close
            ' to zero; the reset and restart below time only the export.
            stopwatch.Start()
            Me.PlsWaitListBox.Items.Add("Please Wait .... " & stopwatch.Elapsed.ToString())
            stopwatch.Reset()
            stopwatch.Start()
            ' getSqlData returns an untyped value: True, False or Nothing. Nothing comes back when
            ' no rows are found or when neither radio button is checked, and CBool turns it into
            ' False, so the finish line is skipped.
            If CBool(getSqlData()) Then
                Me.PlsWaitListBox.Items.Add("Export is Over " & stopwatch.Elapsed.ToString())
            End If
            stopwatch.Reset()

        Catch ex As Exception
            MsgBox("Fill Table Error")
        End Try
    End Sub

    Private Function getSqlData()

        Dim dt1 As New DataTable
        Dim myds As New DataSet
        Dim dt As DateTime
        Dim sdate As String = Nothing
        Dim edate As String = Nothing
        Dim dt1c As DateTime

        ' Dates are parsed only when both boxes hold text. Otherwise sdate and edate stay Nothing
        ' and are passed that way. A box still showing the placeholder is not empty, so ParseExact
        ' fails on it and the conversion error is shown.
        If Not t_date1.Text = "" And Not t_date2.Text = "" Then
            If (Not Trim(t_date1.Text) = "") Then
                Try
                    dt = DateTime.ParseExact(Trim(t_date1.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    dt1c = System.Convert.ToDateTime(dt)
                    sdate = dt1c.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("From Date Conversion Error.")
                    Return False
                End Try
            End If
            If (Not Trim(t_date2.Text) = "") Then
                Try
                    dt = DateTime.ParseExact(Trim(t_date2.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture)
                    dt1c = System.Convert.ToDateTime(dt)
                    edate = dt1c.ToString("yyyy-MM-dd")
                Catch ex As Exception
                    MsgBox("To Date Conversion Error.")
                    Return False
                End Try
            End If

        End If


        Try

            ' Both branches do the same work and differ only in the name string passed on. Only
            ' the first sets the wait cursor here, but ExportDataToExcel sets and clears it for
            ' both.
            If RadioButton1.Checked = True Then
                Cursor = System.Windows.Forms.Cursors.WaitCursor
                dt1 = ExportToExcel3Param(sdate, edate, CENTRES, "sp_exportpayc")
                If dt1.Rows.Count > 0 Then
                    myds.Tables.Add(dt1)
                    ExportDataToExcel(myds)
                    getSqlData = True

                Else
                    Cursor = System.Windows.Forms.Cursors.Default
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    ' Exit Function leaves the return value as Nothing, not False.
                    Exit Function
                End If
            ElseIf RadioButton2.Checked = True Then
                dt1 = ExportToExcel3Param(sdate, edate, CENTRES, "sp_exportpayc1")
                If dt1.Rows.Count > 0 Then
                    myds.Tables.Add(dt1)
                    ExportDataToExcel(myds)
                    getSqlData = True
                Else
                    MsgBox("No data is available for your request parameters", MsgBoxStyle.Information)
                    Exit Function
                End If
            End If

        Catch ex As Exception
            Cursor = System.Windows.Forms.Cursors.Default
            MsgBox("Fill Table Error: " & ex.Message)
            Return False
        End Try

    End Function

    Private Sub ExportDataToExcel(dss As DataSet)
        Dim dated As String
        dated = DateTime.Now.ToString("ddMMyyyyHHmmss")
        Dim oExport As New ExcelExportJ.ExcelExport()
        Dim filename As String
        Dim mypath As String
        Me.UseWaitCursor = True
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        Try
            ' The file name is fixed per mode inside the temp folder, so each export replaces the
            ' one before it. The "file:\" prefix is removed if the path contains it.
            mypath = IO.Path.GetTempPath
            mypath = Replace(mypath, "file:\", "")
            If RadioButton1.Checked Then
                filename = mypath & "PaymentDataInstDate.xlsx"
            Else
                filename = mypath & "PaymentDataBillDate.xlsx"
            End If

            If (System.IO.File.Exists(filename)) Then
                ' An existing file is deleted before the export writes a new one. If it is still
                ' open elsewhere, the delete throws and the Catch below shows the message.
                System.IO.File.Delete(filename)
            End If
            oExport.ExportToExcel(dss, filename)
            ' The file opens with whatever program the shell associates with .xlsx.
            Process.Start(filename)
        Catch ExcExp As Exception
            MsgBox("Exc:" & ExcExp.Message.ToString)
        Finally
            Me.UseWaitCursor = False
        End Try
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub t_date1_GotFocus(sender As Object, e As System.EventArgs) Handles t_date1.GotFocus
        ' GotFocus clears the placeholder so the user types into an empty box; LostFocus puts it
        ' back only when the box is left blank.
        If Trim(t_date1.Text) = "ddMMyyyy" Then
            t_date1.Text = ""
        End If
    End Sub

    Private Sub t_date1_LostFocus(sender As Object, e As System.EventArgs) Handles t_date1.LostFocus
        If Trim(t_date1.Text) = "" Then
            t_date1.Text = "ddMMyyyy"
        End If
    End Sub


    Private Sub t_date2_GotFocus(sender As Object, e As System.EventArgs) Handles t_date2.GotFocus
        If Trim(t_date2.Text) = "ddMMyyyy" Then
            t_date2.Text = ""
        End If
    End Sub

    Private Sub t_date2_LostFocus(sender As Object, e As System.EventArgs) Handles t_date2.LostFocus
        If Trim(t_date2.Text) = "" Then
            t_date2.Text = "ddMMyyyy"
        End If
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click

        Me.Close()

    End Sub

    Private Sub RadioButton2_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton2.CheckedChanged
        ' Switching modes hides the status from the last run, since it belongs to the other
        ' export.
        Me.PlsWaitListBox.Visible = False
        Me.PlsWaitListBox.Items.Clear()
    End Sub

    Private Sub RadioButton1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Me.PlsWaitListBox.Visible = False
        Me.PlsWaitListBox.Items.Clear()
    End Sub
End Class

' Checks the program, test centre and date entries and converts the date. It then runs
' sp_getschedulestatus through enrcheck with those three values. Returned rows go into the grid of
' Showsched1, which is docked into one of Schedule's split panels, and showsched2 is docked into
' the other.
Imports System.Data
Imports System.Data.SqlClient

Public Class ShowSched


    Private Sub binsert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles binsert.Click
        Lstat.Text = "."
        ' A date of "*" passes this check and is sent unchanged as "*", because the conversion
        ' below skips it.
        If Trim(tprogram.Text) = "" Or Trim(ttest.Text) = "" Or Trim(tdate.Text) = "" Then
            MsgBox(" All fields are required to process this request")
            Exit Sub
        End If
        ' Both host panels are emptied before the query, so earlier results disappear even if the
        ' query fails or finds nothing.
        Schedule.SplitContainer2.Panel1.Controls.Clear()
        Schedule.SplitContainer1.Panel2.Controls.Clear()
        ' The inputs are re-enabled only on a date error or when no rows come back; after results
        ' or an error row they stay locked.
        tprogram.Enabled = False
        ttest.Enabled = False
        tdate.Enabled = False

        Dim vit As String

        vit = "*"
        If tdate.Text <> "" And tdate.Text <> "*" Then
            Dim dtitem As Date
            Try
                ' For example, "05032024" parses as 5 March 2024 and is sent as "2024-03-05". Any
                ' other layout raises an error and ends the handler.
                dtitem = Date.ParseExact(Trim(tdate.Text), "ddMMyyyy", Globalization.CultureInfo.InvariantCulture)
                Dim dtuitem As DateTime = Convert.ToDateTime(dtitem)
                vit = dtuitem.ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Test Date Conversion Error.")
                tprogram.Enabled = True
                ttest.Enabled = True
                tdate.Enabled = True
                Exit Sub
            End Try
        End If


        Dim param(2) As SqlParameter
        param(0) = New SqlParameter("@programcode", SqlDbType.VarChar, 25)
        param(0).Direction = ParameterDirection.Input
        param(0).Value = tprogram.Text

        param(1) = New SqlParameter("@testcentrecode", SqlDbType.VarChar, 100)
        param(1).Direction = ParameterDirection.Input
        param(1).Value = ttest.Text


        param(2) = New SqlParameter("@testdate", SqlDbType.VarChar, 10)
        param(2).Direction = ParameterDirection.Input
        param(2).Value = vit

        Dim ds1 As New DataSet
        Dim dtab As New DataTable

        Cursor = Cursors.WaitCursor


        dtab = enrcheck("sp_getschedulestatus", param)


        If dtab.Rows.Count > 0 Then
            ' A first cell containing "Error" means the row is a message, which is shown instead
            ' of being displayed as data.
            If InStr(dtab.Rows(0).Item(0).ToString, "Error") > 0 Then
                MsgBox(dtab.Rows(0).Item(0).ToString)
            Else

                Try
                    ' The panel was already cleared, so Controls(0) can throw; the empty Catch
                    ' absorbs that.
                    Schedule.SplitContainer2.Panel1.Controls(0).Dispose()
                Catch ex As Exception
                End Try
                ' A form must stop being top-level before it can be added to a panel.
                Showsched1.TopLevel = False
                Schedule.SplitContainer2.Panel1.Controls.Clear()
                Schedule.SplitContainer2.Panel1.Controls.Add(Showsched1)
                Showsched1.FormBorderStyle = FormBorderStyle.FixedSingle
                Showsched1.Dock = DockStyle.Fill
                Showsched1.Show()
                Showsched1.dgshow.DataSource = dtab
                Lstat.Text = "Displaying " & dtab.Rows.Count & " records."


                Try
                    Schedule.SplitContainer1.Panel2.Controls(0).Dispose()
                Catch ex As Exception
                End Try
                showsched2.TopLevel = False
                Schedule.SplitContainer1.Panel2.Controls.Clear()
                Schedule.SplitContainer1.Panel2.Controls.Add(showsched2)
                showsched2.FormBorderStyle = FormBorderStyle.FixedSingle
                showsched2.Dock = DockStyle.Fill
                showsched2.Show()

            End If
        Else
            MsgBox(" No Records Found")
            tprogram.Enabled = True
            ttest.Enabled = True
            tdate.Enabled = True
        End If
        ' The wait cursor is restored on both the row and no-row paths.
        Cursor = Cursors.Default

    End Sub

End Class

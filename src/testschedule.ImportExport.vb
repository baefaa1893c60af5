' These testschedule form handlers take a test date, a centre code (the first three characters of
' cmbtest) and a test name, and put either the shared viewrepl form or scheduleSMS into
' Home.Panel7. The import handler reads a workbook sheet whose name contains "xpschedule" into a
' DataTable with a fixed set of columns and stamps each row with DEFAULTRCCODE and DEFAULTUSER. It
' then runs sp_cleanmschedulet, bulk-copies the rows into dbo.mschedulet, and shows what
' sp_checkmschedulet returns. The export handler runs sp_xpschedule, ends running EXCEL processes,
' writes the result into a new workbook through Excel interop, saves it in the temp folder and
' opens it.
Imports System.Data.OleDb
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.IO

Partial Public Class testschedule
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Opens viewrepl with REPORTNUMBER 7; the Button11 and Button12 handlers copy this body and
	''' change only REPORTNUMBER and the caption.
	''' </summary>
	Private Sub Button14_Click(sender As System.Object, e As System.EventArgs) Handles Button14.Click
		Dim m As Date
		' An empty or unparseable date, or a centre text under three characters, skips the click;
		' those three characters are the centre code.
		If Date.TryParse(cmbtdate.Text, m) And cmbtest.Text.ToString.Length >= 3 Then
			' The date has already parsed, so Convert.ToDateTime reads the same text again and
			' rewrites it as yyyy-MM-dd.
			viewrepl.current_testdate = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
			viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
			viewrepl.TestName = cmbTestName.Text.ToString
			' And binds tighter than Or, so both boxes checked or both cleared gives "All". The
			' two ElseIf branches cover the other two combinations, so Mode is always set.
			If chkFresh.Checked = True And chkEnrolled.Checked = True Or chkFresh.Checked = False And chkEnrolled.Checked = False Then
				viewrepl.Mode = "All"
			ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
				viewrepl.Mode = "Fresh"
			ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
				viewrepl.Mode = "Enrolled"
			End If
			REPORTNUMBER = 7
			viewrepl.Label1.Text = "View - Session 1 Attendance Sheet"
			' A form must have TopLevel False before it can be added to another control's Controls
			' collection; WinForms throws otherwise.
			viewrepl.TopLevel = False
			' Clearing the panel first means the docked view is the only thing it hosts.
			Home.Panel7.Controls.Clear()
			Home.Panel7.Controls.Add(viewrepl)
			viewrepl.FormBorderStyle = FormBorderStyle.FixedSingle
			viewrepl.Dock = DockStyle.Fill
			viewrepl.Show()
		End If
	End Sub

	''' <summary>
	''' Same steps as Button14, with REPORTNUMBER 8 for the session 2 sheet.
	''' </summary>
	Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click

		Dim m As Date
		If Date.TryParse(cmbtdate.Text, m) And cmbtest.Text.ToString.Length >= 3 Then
			viewrepl.current_testdate = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
			viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
			viewrepl.TestName = cmbTestName.Text.ToString
			If chkFresh.Checked = True And chkEnrolled.Checked = True Or chkFresh.Checked = False And chkEnrolled.Checked = False Then
				viewrepl.Mode = "All"
			ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
				viewrepl.Mode = "Fresh"
			ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
				viewrepl.Mode = "Enrolled"
			End If
			REPORTNUMBER = 8
			viewrepl.Label1.Text = "View - Session 2 Attendance Sheet"
			viewrepl.TopLevel = False
			Home.Panel7.Controls.Clear()
			Home.Panel7.Controls.Add(viewrepl)
			viewrepl.FormBorderStyle = FormBorderStyle.FixedSingle
			viewrepl.Dock = DockStyle.Fill
			viewrepl.Show()
		End If
	End Sub

	''' <summary>
	''' Same steps as Button14, with REPORTNUMBER 9 for online candidates.
	''' </summary>
	Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles Button12.Click

		Dim m As Date
		If Date.TryParse(cmbtdate.Text, m) And cmbtest.Text.ToString.Length >= 3 Then
			viewrepl.current_testdate = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
			viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
			viewrepl.TestName = cmbTestName.Text.ToString
			If chkFresh.Checked = True And chkEnrolled.Checked = True Or chkFresh.Checked = False And chkEnrolled.Checked = False Then
				viewrepl.Mode = "All"
			ElseIf chkFresh.Checked = True And chkEnrolled.Checked = False Then
				viewrepl.Mode = "Fresh"
			ElseIf chkFresh.Checked = False And chkEnrolled.Checked = True Then
				viewrepl.Mode = "Enrolled"
			End If
			REPORTNUMBER = 9
			viewrepl.Label1.Text = "View - Online candidates"
			viewrepl.TopLevel = False
			Home.Panel7.Controls.Clear()
			Home.Panel7.Controls.Add(viewrepl)
			viewrepl.FormBorderStyle = FormBorderStyle.FixedSingle
			viewrepl.Dock = DockStyle.Fill
			viewrepl.Show()
		End If
	End Sub

''' <summary>
''' Passes only the date and centre to viewrepl, not TestName or Mode, and then docks scheduleSMS in
''' the panel in the same way.
''' </summary>
Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
Dim m As Date
If Date.TryParse(cmbtdate.Text, m) And cmbtest.Text.ToString.Length >= 3 Then
viewrepl.current_testdate = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")
viewrepl.current_testcentre = cmbtest.Text.ToString.Substring(0, 3)
scheduleSMS.TopLevel = False
Home.Panel7.Controls.Clear()
Home.Panel7.Controls.Add(scheduleSMS)
scheduleSMS.FormBorderStyle = FormBorderStyle.FixedSingle
scheduleSMS.Dock = DockStyle.Fill
scheduleSMS.Show()
End If
End Sub
''' <summary>
''' Cancelling the file dialog ends the import before any connection is opened.
''' </summary>
Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
Dim str As String = ""
Dim cnExcel As New OleDbConnection
Dim cn2 As New OleDbConnection
Dim cmd_str As String
Dim fd1 As New OpenFileDialog
With fd1
.InitialDirectory = "C:\"
.DefaultExt = "*.xls"
If .ShowDialog = DialogResult.OK Then
str = .FileName
Else
Exit Sub
End If
End With
If cn2.State = ConnectionState.Open Then
cn2.Close()
End If

' A path containing ".xlsx" or ".xlsm" uses the ACE 12 provider; anything else goes through Jet 4.0
' as Excel 8.0. HDR=YES makes the first sheet row the column names.
If InStr(UCase(str), UCase(".xlsx")) > 0 Then
cn2.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & str & ";Extended Properties=""Excel 12.0 Xml;HDR=YES"";"
ElseIf InStr(UCase(str), UCase(".xlsm")) > 0 Then
cn2.ConnectionString = "Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" & str & ";Extended Properties=""Excel 12.0 Macro;HDR=YES"";"
Else
cn2.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & str & ";Extended Properties=""Excel 8.0;HDR=Yes"";"
End If
cn2.Open()


Dim myschema_str As String = ""
' GetOleDbSchemaTable is called again on each pass. The loop stops at the first sheet name
' containing "xpschedule".
For rowid As Short = 0 To cn2.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows.Count - 1
myschema_str = cn2.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing).Rows(rowid)("TABLE_NAME").ToString()
If InStr(UCase(myschema_str), UCase("xpschedule")) > 0 Then
Exit For
End If
Next
' If no name matched, myschema_str holds the last name read, or stays empty when there are no
' sheets, and both cases fail this test.
If InStr(UCase(myschema_str), UCase("xpschedule")) = 0 Then
MsgBox("Incorrect Sheet name.")
cn2.Close()
Exit Sub
End If




' Fill matches the header names from HDR=YES to these column names. The order matters, because the
' loop below writes Regcentre and SovUser by position, as Item(8) and Item(9).
Dim m_dt As New DataTable
With m_dt.Columns
.AddRange(New DataColumn() {New DataColumn("Slno", GetType(Integer)), _
New DataColumn("Testcentre", GetType(String)), _
New DataColumn("Testdate", GetType(Date)), _
New DataColumn("Regno", GetType(String)), _
New DataColumn("Roomname", GetType(String)), _
New DataColumn("Seatno", GetType(Short)), _
New DataColumn("Session1OMR", GetType(String)), _
New DataColumn("Session2OMR", GetType(String)), _
New DataColumn("Regcentre", GetType(String)), _
New DataColumn("SovUser", GetType(String))})
End With
Dim i As Integer

cmd_str = Convert.ToString("SELECT * FROM [") & myschema_str & "]"
Dim da As New OleDbDataAdapter(cmd_str, cn2)

Using da
Try
' Finally closes the workbook connection even if Fill throws. The exception still leaves this Sub,
' and nothing is written to SQL.
da.Fill(m_dt)
Finally
cn2.Close()
End Try
For i = 0 To m_dt.Rows.Count - 1
m_dt.Rows(i).Item(8) = DEFAULTRCCODE
m_dt.Rows(i).Item(9) = DEFAULTUSER
Next
End Using
cn2.Close()
Dim cn As String = CN1
Using conn As New SqlClient.SqlConnection(cn)
Using s1 As New SqlClient.SqlBulkCopy(conn)

' The mappings go by name; for example, Session1OMR feeds omr and SovUser feeds impby.
s1.DestinationTableName = "dbo.mschedulet"
s1.ColumnMappings.Add("Slno", "slno")
s1.ColumnMappings.Add("Testcentre", "testcentre")
s1.ColumnMappings.Add("Testdate", "testdate")
s1.ColumnMappings.Add("Regno", "regno")
s1.ColumnMappings.Add("Roomname", "roomname")
s1.ColumnMappings.Add("Seatno", "seatno")
s1.ColumnMappings.Add("Session1OMR", "omr")
s1.ColumnMappings.Add("Session2OMR", "omr1")
s1.ColumnMappings.Add("SovUser", "impby")
s1.ColumnMappings.Add("Regcentre", "centre")
conn.Open()
Try
Dim dtup As New DataTable
Dim paramup(0) As SqlClient.SqlParameter
paramup(0) = New SqlClient.SqlParameter("@user", SqlDbType.NVarChar, 50)
paramup(0).Direction = ParameterDirection.Input
paramup(0).Value = DEFAULTUSER
' sp_cleanmschedulet runs for the current user before WriteToServer, so the cleanup always comes
' before the new rows are inserted.
dtup = enrcheck("sp_cleanmschedulet", paramup)
s1.WriteToServer(m_dt)
conn.Close()
Catch ex1 As Exception
conn.Close()
Dim p1 As String = ex1.ToString
If p1.Length > 500 Then
MsgBox(p1.Substring(0, 500))
Else
MsgBox(p1)
End If
Exit Sub
End Try
End Using
End Using
Try
Dim dt1 As New DataTable
Dim param1(0) As SqlClient.SqlParameter
param1(0) = New SqlClient.SqlParameter("@user", SqlDbType.NVarChar, 50)
param1(0).Direction = ParameterDirection.Input
param1(0).Value = DEFAULTUSER
dt1 = enrcheck("sp_checkmschedulet", param1)

If dt1.Rows.Count > 0 Then
' A first cell containing "Error" stops with a message. Substring(6) cuts the first six
' characters, so "Error: row 3" is shown as " row 3".
If InStr(dt1.Rows(0).Item(0).ToString(), "Error") > 0 Then
MsgBox("Please correct the Error(s) and try import again, " & dt1.Rows(0).Item(0).ToString().Substring(6))
Exit Sub
Else
MsgBox("Completed importing.." & dt1.Rows(0).Item(0).ToString())
End If
End If
Catch ex1 As Exception
Dim p1 As String = ex1.ToString
If p1.Length > 500 Then
MsgBox(p1.Substring(0, 500))
Else
MsgBox(p1)
End If
End Try
End Sub

''' <summary>
''' Changing the test name clears the status grid and the centre list, so a centre chosen for the
''' previous test cannot be reused.
''' </summary>
Private Sub cmbTestName_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTestName.SelectedIndexChanged
dgstatus.DataSource = Nothing
cmbtest.Items.Clear()
cmbtest.Text = ""
End Sub

''' <summary>
''' Returns False after killing the first EXCEL process found. It returns True once the lookup or
''' the kill throws, for example when no EXCEL process is left and index 0 is out of range.
''' </summary>
Private Function CloseAllResidentExcels() As Boolean
	Dim vRet As Boolean = False
	Try
		Dim excelprocess() As Process = System.Diagnostics.Process.GetProcessesByName("EXCEL")
		Dim excelProc As Process = System.Diagnostics.Process.GetProcessById(excelprocess(0).Id)
		excelProc.Kill()
	Catch ex As Exception
		vRet = True
	End Try
	Return vRet
End Function
Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click

	' Only emptiness is checked here. Text that does not parse makes Convert.ToDateTime throw, and
	' a centre under three characters makes Substring throw.
	If cmbtdate.Text <> "" And cmbtest.Text <> "" Then
		Dim dt As New DataTable
		Dim param(3) As SqlClient.SqlParameter

		param(0) = New SqlClient.SqlParameter("@testdate", SqlDbType.NVarChar, 10)
		param(0).Direction = ParameterDirection.Input
		param(0).Value = Convert.ToDateTime(cmbtdate.Text).ToString("yyyy-MM-dd")

		param(1) = New SqlClient.SqlParameter("@testcentre", SqlDbType.NVarChar, 10)
		param(1).Direction = ParameterDirection.Input
		param(1).Value = cmbtest.Text.Substring(0, 3)

		param(2) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 10)
		param(2).Direction = ParameterDirection.Input
		param(2).Value = DEFAULTRCCODE

		param(3) = New SqlClient.SqlParameter("@by", SqlDbType.NVarChar, 50)
		param(3).Direction = ParameterDirection.Input
		param(3).Value = DEFAULTUSER
		Me.Cursor = Cursors.WaitCursor

		Dim dtresults As New DataTable
		dtresults = enrcheck("sp_xpschedule", param)
		' Reads Rows(0), so sp_xpschedule must return at least one row.
		If InStr(dtresults.Rows(0).Item(0).ToString(), "Error") > 0 Then
			MsgBox("Error in creating Report, Please try again.")
			Me.Cursor = Cursors.Default
			Exit Sub
		End If
		' Each call ends at most one process, so the loop repeats until CloseAllResidentExcels
		' reports that none remain or that ending one failed.
		While True
			If CloseAllResidentExcels() = True Then
				Exit While
			End If
		End While

		Dim m_xlApp As Excel.Application
		Dim m_xlApp_workbook As Excel.Workbook

		Dim m_xlApp_worksheet As Excel.Worksheet

		m_xlApp = New Excel.Application
		With m_xlApp
			.SheetsInNewWorkbook = 1
			m_xlApp_workbook = .Workbooks.Add()

			.Worksheets(1).Select()

			Dim iru, jcu As Integer
			iru = 1

			' Excel cells are 1-based. Here iru counts columns across header row 1, starting at
			' column 1.
			For jcu = 0 To dtresults.Columns.Count - 1
				.Cells(1, iru).value = dtresults.Columns(jcu).ColumnName
				.Cells(1, iru).EntireRow.Font.Bold = True
				iru = iru + 1
			Next

			Dim ir, jc As Integer

			iru = 2
			jcu = 1

			' Cells are filled column by column from row 2. For example, 3 columns and 10 rows
			' fill rows 2–11 in columns 1–3, one interop call per cell.
			For jc = 0 To dtresults.Columns.Count - 1
				iru = 2

				For ir = 0 To dtresults.Rows.Count - 1
					.Cells(iru, jcu).Value = dtresults.Rows(ir).ItemArray(jc)
					iru = iru + 1
				Next
				jcu = jcu + 1
			Next

			Dim strTempPath, filepath1 As String
			strTempPath = Path.GetTempPath
			' Removes a "file:\" prefix if the temp path has one.
			strTempPath = Replace(strTempPath, "file:\", "")
			filepath1 = strTempPath & "ExportRegDataSeatindPlan.xlsx"
			' An earlier export with the same file name is deleted, so SaveAs writes a new file.
			If (File.Exists(filepath1)) Then
				File.Delete(filepath1)
			End If

			m_xlApp_workbook.SaveAs(filepath1)
			m_xlApp_workbook.Close()

			m_xlApp.Quit()

			Try
				' Excel has already quit, so the saved file is opened by whichever program Windows
				' associates with .xlsx.
				System.Diagnostics.Process.Start(filepath1)
			Catch ex As Exception
				MsgBox(ex.ToString())
			Finally
				m_xlApp_workbook = Nothing
				m_xlApp_workbook = Nothing
				m_xlApp = Nothing


			End Try
		End With
		Me.Cursor = Cursors.Default
	End If
End Sub


End Class

''' <summary>
''' Shows one Crystal report in a CrystalReportViewer, and picks the report class from the value
''' REPORTNUMBER, which is declared outside this class, when the form loads. Callers set the public
''' fields (test date, centre, test name, mode) before the form first loads, because Load reads them
''' only once. Load connects the chosen report with IP, DB1, USER1 and PASS1, keeps it in
''' loadedReport, and binds it to the viewer. The Disposed handler later closes and releases it.
''' Button1 puts the testschedule form back into Home.Panel7 for report numbers 2 to 9, and closes
''' this form for any other number.
''' </summary>
Public Class viewrepl
    Public current_testdate As String = ""
    Public current_testcentre As String = ""
    Public TestName As String = "" '' alcode or test code 
    Public Mode As String = ""

    ' The report bound at load, closed and disposed with the form.
    Private loadedReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

    ''' <summary>
    ''' Sizes the four border panels as fractions of the first entry in Screen.AllScreens, which
    ''' need not be the monitor the form is on.
    ''' </summary>
    Private Sub adjustscreen()
        Dim screens() As System.Windows.Forms.Screen = System.Windows.Forms.Screen.AllScreens
        Dim screenHeight As Integer
        Dim screenWidth As Integer
        screenHeight = screens(0).Bounds.Height
        screenWidth = screens(0).Bounds.Width
        ' The product is a Double and is converted to Integer on assignment, rounding to nearest
        ' with ties to even. A 1080-pixel-high screen gives 10.8, so Panel1 and Panel2 become 11
        ' pixels high.
        Panel1.Height = screenHeight * 0.01
        Panel2.Height = screenHeight * 0.01
        ' On a 1920-pixel-wide screen, 1920 * 0.02 = 38.4, so Panel3 and Panel4 become 38 pixels
        ' wide.
        Panel3.Width = screenWidth * 0.02
        Panel4.Width = screenWidth * 0.02
    End Sub
    ''' <summary>
    ''' Back button. For report numbers 2 to 9 it swaps the content of Home.Panel7 back to the
    ''' testschedule form. For 1, and for every number outside 1 to 9, it closes this form instead.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' REPORTNUMBER is read again at click time, not taken from load time. The range 2 to 9 is
        ' exactly the set of cases that use the four test parameters in viewrepl_Load.
        If REPORTNUMBER > 1 And REPORTNUMBER < 10 Then ''' these reports moved to hirearchy 2
            Try
                ' Any exception here is swallowed so the swap still goes ahead, for example when
                ' Panel7 has no child and index 0 does not exist. If the first child is this form,
                ' disposing it raises viewrepl_Disposed, which releases the report.
                Home.Panel7.Controls.Item(0).Dispose()
            Catch ex As Exception
            End Try
            ' A form must stop being top-level before it can be added to another control's
            ' Controls collection, because Windows Forms rejects a top-level form as a child.
            testschedule.TopLevel = False
            ' Clear removes whatever children remain after the dispose above. This leaves
            ' testschedule as the panel's only child, docked to fill it.
            Home.Panel7.Controls.Clear()
            Home.Panel7.Controls.Add(testschedule)
            testschedule.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle
            testschedule.Dock = DockStyle.Fill
            testschedule.Show()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds the report once per form instance. Each case creates a report class, refreshes it,
    ''' redirects its connection and sets its parameters, and only then is the document bound to the
    ''' viewer.
    ''' </summary>
    Private Sub viewrepl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        adjustscreen()
        ' If REPORTNUMBER is outside 1 to 9, Case Else gives the viewer an empty
        ' ReportDocument.
        Dim myReportDocument As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Select Case REPORTNUMBER
            Case 1 'receipt  upload pic group
                ' Report 1 takes a single parameter, @enrollmentno, from current_eno, and ignores
                ' the four public fields of this form.
                myReportDocument = New replacereceipt
                ' Refresh comes before the connection and the parameter values are set. A refresh
                ' resets current parameter values, so calling it after them would discard what was
                ' just set.
                myReportDocument.Refresh()
                ' Only the first data source connection is redirected; any further connection in
                ' the report keeps its stored settings.
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
                myReportDocument.ParameterFields.Item("@enrollmentno").AllowCustomValues = True
                ' Clearing before AddValue leaves exactly one current value, so the parameter
                ' holds only current_eno.
                myReportDocument.ParameterFields.Item("@enrollmentno").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@enrollmentno").CurrentValues.AddValue(current_eno)
            Case 2 'Maindoor_rpt  Mode iiiv   
                ' Cases 2 to 9 differ only in the report class created. Each then sets the same
                ' four parameters (@testdate, @testcentre, @TestName and @Mode) from the public
                ' fields of this form.
                myReportDocument = New Maindoor_rpt
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                ' Every parameter is set in the same three steps: allow custom values, clear the
                ' current values, then add the single value from the matching field.
                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)

            Case 3
                ' Same steps as case 2, with a different report class; the parameter names must
                ' match the ones defined in that report.
                myReportDocument = New Maindoor_s
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)

            Case 4
                myReportDocument = New MainDoor_t
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)

            Case 5
                myReportDocument = New MainDoor_u
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)
            Case 6
                myReportDocument = New MainDoor_v
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)
            Case 7
                myReportDocument = New MainDoor_w
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)
            Case 8
                myReportDocument = New MainDoor_x
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)
            Case 9
                myReportDocument = New MainDoor_y
                myReportDocument.Refresh()
                myReportDocument.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                myReportDocument.ParameterFields.Item("@testdate").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testdate").CurrentValues.AddValue(current_testdate)

                myReportDocument.ParameterFields.Item("@testcentre").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@testcentre").CurrentValues.AddValue(current_testcentre)

                myReportDocument.ParameterFields.Item("@TestName").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@TestName").CurrentValues.AddValue(TestName)

                myReportDocument.ParameterFields.Item("@Mode").AllowCustomValues = True
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.Clear()
                myReportDocument.ParameterFields.Item("@Mode").CurrentValues.AddValue(Mode)
            Case Else
                myReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
        End Select
        ' Stored before binding so that viewrepl_Disposed can close and dispose whichever document
        ' was created here, including the empty one from Case Else.
        loadedReport = myReportDocument
        CrystalReportViewer1.ReportSource = myReportDocument
        ' The viewer is refreshed only after ReportSource is assigned, so it renders from the
        ' document as configured above.
        CrystalReportViewer1.Refresh()
        CrystalReportViewer1.Show()
    End Sub

    ''' <summary>
    ''' Runs once the form is disposed, whether by Button1_Click disposing the first child of
    ''' Home.Panel7 or by any other path. Close is called before Dispose, so the report is shut down
    ''' before its resources are freed.
    ''' </summary>
    Private Sub viewrepl_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' loadedReport is Nothing when the form is disposed without its Load handler ever running,
        ' and then nothing is done.
        If loadedReport IsNot Nothing Then
            loadedReport.Close()
            loadedReport.Dispose()
            ' Clearing the field makes any later run of this handler skip the block, instead of
            ' closing a document that is already disposed.
            loadedReport = Nothing
        End If
    End Sub
End Class

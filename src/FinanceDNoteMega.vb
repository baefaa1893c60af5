' Lets a user pick a centre, class and batch, then exports a demand-note report for that batch to
' a PDF in the temp folder and opens it. Loading the form fills the centre list. Leaving either
' the centre box or the class box while both are filled reloads the batch list through
' loadbatches. Button3 needs all three boxes non-empty and passes the centre's first two
' characters and the batch text to the report as parameters.
Imports System.Data.SqlClient
Public Class FinanceDNoteMega
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub cmbcentre_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbcentre.LostFocus
        If Me.cmbcentre.Text <> "" And Me.cmbclass.Text <> "" Then
            ' Only the first two characters of the centre entry are sent, so an entry such as "AB
            ' - Name" becomes "AB"; the class handler makes the same call, so either box can be
            ' the one left last.
            loadbatches(Strings.Left(Me.cmbcentre.Text, 2), Me.cmbclass.Text)
        End If
    End Sub

    Private Sub cmbclass_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbclass.LostFocus
        If Me.cmbcentre.Text <> "" And Me.cmbclass.Text <> "" Then
            loadbatches(Strings.Left(Me.cmbcentre.Text, 2), Me.cmbclass.Text)
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the batch choices from the table enrcheck returns for Sp_getclassbatch, adding
    ''' column 0 of each row; clearing first stops batches from an earlier centre and class pair
    ''' from staying listed.
    ''' </summary>
    Private Sub loadbatches(ByVal centre, ByVal class1)
        Me.cmbbatch.Items.Clear()
       
            Dim dt As New DataTable
            Dim cmd(1) As SqlParameter
            cmd(0) = New SqlParameter("@centre", SqlDbType.NVarChar, 50)
            cmd(0).Direction = ParameterDirection.Input
            cmd(0).Value = centre

            cmd(1) = New SqlParameter("@class", SqlDbType.NVarChar, 20)
            cmd(1).Direction = ParameterDirection.Input
            cmd(1).Value = class1

            dt = enrcheck("[Sp_getclassbatch]", cmd)
            If dt.Rows.Count > 0 Then
                For i As Int16 = 0 To dt.Rows.Count - 1
                    Me.cmbbatch.Items.Add(dt.Rows(i).Item(0).ToString)
                Next

            End If

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dnotepath1 As String, dnotefile1 As String
        Dim dt As New DataTable
        ' When any of the three boxes is empty, nothing happens and no message is shown.
        If Me.cmbbatch.Text <> "" And Me.cmbcentre.Text <> "" And Me.cmbclass.Text <> "" Then

            ' Declared before Try and set to Nothing so the Finally block can tell whether the
            ' report was created before closing it.
            Dim DdownsheetMEGA As repDemandNoteMegacosmBatchCode = Nothing
            Try

                DdownsheetMEGA = New repDemandNoteMegacosmBatchCode
                DdownsheetMEGA.Refresh()
                ' Points the report's first data connection at the shared server, database and
                ' login values before any parameters are set or data is read.
                DdownsheetMEGA.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)

                ' AllowCustomValues lets the typed centre code be accepted even if it is not a
                ' predefined value, and the clear leaves this as the only current value.
                DdownsheetMEGA.ParameterFields.Item("@studycentre").AllowCustomValues = True
                DdownsheetMEGA.ParameterFields.Item("@studycentre").CurrentValues.Clear()
                DdownsheetMEGA.ParameterFields.Item("@studycentre").CurrentValues.AddValue(Strings.Left(Me.cmbcentre.Text, 2))


                DdownsheetMEGA.ParameterFields.Item("@Batchcode").AllowCustomValues = True
                DdownsheetMEGA.ParameterFields.Item("@Batchcode").CurrentValues.Clear()
                DdownsheetMEGA.ParameterFields.Item("@Batchcode").CurrentValues.AddValue(Me.cmbbatch.Text.ToString)

                Dim dnoteoption1 As New CrystalDecisions.Shared.DiskFileDestinationOptions
                Dim dnotefmtoption1 As New CrystalDecisions.Shared.PdfRtfWordFormatOptions
                dnotepath1 = System.IO.Path.GetTempPath()
                ' Strips any "file:\" prefix so the path works as a plain disk file name.
                dnotepath1 = Replace(dnotepath1, "file:\", "")
                ' For example, batch B01 gives <temp>\B01_DemandNote.pdf, and exporting the same
                ' batch again writes to the same name.
                dnotefile1 = dnotepath1 & cmbbatch.Text & "_DemandNote.pdf"
                dnoteoption1.DiskFileName = dnotefile1
                With DdownsheetMEGA.ExportOptions
                    .ExportDestinationType = CrystalDecisions.Shared.ExportDestinationType.DiskFile
                    .ExportFormatType = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat
                    .DestinationOptions = dnoteoption1
                    .FormatOptions = dnotefmtoption1
                End With
                ' The cursor is reset both after the export and in Catch, so a failed export does
                ' not leave the wait cursor showing.
                Me.Cursor = Cursors.WaitCursor
                DdownsheetMEGA.Export()
                Me.Cursor = Cursors.Default
                Dim proadrep1 As New System.Diagnostics.Process()
                ' The process is started with the exported PDF as its file name rather than with a
                ' program.
                proadrep1.StartInfo.FileName = dnotefile1
                proadrep1.StartInfo.CreateNoWindow = True
                proadrep1.Start()
            Catch exp As Exception
                Me.Cursor = Cursors.Default
                ' A failure while building, exporting or opening the report ends here with the
                ' exception message and an install hint.
                MsgBox(exp.Message & vbCrLf & vbCrLf & "Report Error / Not Installed. Please Install correct verion of Crystral Report from http://downloads.example/CRpt/Creport_32.rar")
            Finally
                ' Runs after both success and failure, closing and releasing the report object.
                If DdownsheetMEGA IsNot Nothing Then
                    DdownsheetMEGA.Close()
                    DdownsheetMEGA.Dispose()
                End If
            End Try
        End If
    End Sub

    Private Sub FinanceDNoteMega_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim dt As New DataTable
        ' arr is built here but only used when the user is not the special id and CENTRES is not
        ' "*".
        Dim arr() As String = CENTRES.Split(",")
        Me.cmbcentre.Items.Clear()
        ' The user 12248 (DEFAULTUSER's id before the "-") sees every centre from the database. Others get
        ' their CENTRES list.
        If DEFAULTUSER.Split("-")(0) = "12248" Then

            dt = getsdata("sp_getallcentres")
            For i As Int16 = 0 To dt.Rows.Count - 1
                Me.cmbcentre.Items.Add(dt.Rows(i).Item(0).ToString)
            Next
        Else
            ' A CENTRES value of "*" limits the list to the single code DEFAULTRCCODE.
            If CENTRES = "*" Then
                Me.cmbcentre.Items.Clear()
                Me.cmbcentre.Items.Add(DEFAULTRCCODE)
            Else
                If arr.Length > 0 Then
                    For i As Short = 0 To arr.Length - 1 : Me.cmbcentre.Items.Add(arr(i).ToString) : Next
                Else
                    Me.cmbcentre.Items.Clear()
                    Me.cmbcentre.Items.Add(DEFAULTRCCODE)
                End If
            End If
        End If

    End Sub
End Class

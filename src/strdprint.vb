' Lets the user pick a study centre, class and batch, then exports a report for that centre and
' batch as a PDF and opens it. When the form loads, it fills the centre list from the user's
' settings. Leaving either the centre or the class box refills the batch list through loadbatches.
' Button3 needs all three boxes filled. It uses only the first two characters of the centre text
' as the centre code.
Imports CrystalDecisions.Shared

Partial Public Class strdprint

   
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Both boxes must be filled, so tabbing out of the first one chosen does nothing until the
    ''' second has a value.
    ''' </summary>
    Private Sub cmbcentre_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbcentre.LostFocus
        If cmbcentre.Text <> "" And cmbclass.Text <> "" Then
            loadbatches(cmbcentre.Text.Substring(0, 2), cmbclass.Text)
        End If
  
    End Sub

    Private Sub cmbclass_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbclass.LostFocus
        If cmbcentre.Text <> "" And cmbclass.Text <> "" Then
            loadbatches(cmbcentre.Text.Substring(0, 2), cmbclass.Text)
        End If
     
    End Sub
    ''' <summary>
    ''' Clears the batch list first so batches from an earlier centre or class never remain. It then
    ''' fills the list with the first column of each row that the stored procedure returns.
    ''' </summary>
    Private Sub loadbatches(ByVal centre, ByVal class1)
        cmbbatch.Items.Clear()
        Dim sds As New DataTable
        Dim params(1) As SqlClient.SqlParameter

        params(0) = New SqlClient.SqlParameter("@centre", SqlDbType.NVarChar, 50)
        params(0).Direction = ParameterDirection.Input
        params(0).Value = centre

        params(1) = New SqlClient.SqlParameter("@class", SqlDbType.NVarChar, 20)
        params(1).Direction = ParameterDirection.Input
        params(1).Value = class1
        Dim aa = "[Sp_getclassbatch]"


        ' The procedure name and the two input parameters go to enrcheck, which returns the result
        ' as a DataTable.
        sds = enrcheck(aa, params)
        If sds.Rows.Count > 0 Then
            For i As Int16 = 0 To sds.Rows.Count - 1
                cmbbatch.Items.Add(sds.Rows(i)(0).ToString)
            Next

        End If


    End Sub
    ''' <summary>
    ''' The class selection only gates the export. The report filter uses just the centre code and
    ''' the batch.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim sds As New DataTable
        If cmbbatch.Text <> "" And cmbcentre.Text <> "" And cmbclass.Text <> "" Then

            Dim Report As Strd = Nothing
            Try
                Report = New Strd
                Report.Refresh()
                ' Points the report's first data source at the configured server and database
                ' before it runs.
                Report.DataSourceConnections.Item(0).SetConnection(IP, DB1, USER1, PASS1)
                Report.RecordSelectionFormula = "{strdt1.studycentre} = '" + cmbcentre.Text.Substring(0, 2) + "' and {strdt1.batchcode} ='" + cmbbatch.Text + "'"
                Dim DiskOpts As New DiskFileDestinationOptions
                Dim formatOpts As New PdfRtfWordFormatOptions
                Dim fnstr As String
                fnstr = System.IO.Path.GetTempPath
                ' Strips a "file:\" prefix if present, leaving a plain directory path.
                fnstr = Replace(fnstr, "file:\", "")
                ' For batch B12 this gives "<temp folder>B12_strd.pdf", overwritten on each export
                ' of that batch.
                Dim fn = fnstr + cmbbatch.Text + "_strd.pdf"
                DiskOpts.DiskFileName = fn
                With Report.ExportOptions
                    .ExportDestinationType = ExportDestinationType.DiskFile
                    .ExportFormatType = ExportFormatType.PortableDocFormat
                    .DestinationOptions = DiskOpts
                    .FormatOptions = formatOpts
                End With

                Me.Cursor = Cursors.WaitCursor
                Report.Export()
                Me.Cursor = Cursors.Default
                ' Starting the PDF path as a process opens it in whatever program the system
                ' associates with PDFs.
                Dim p1 As New Process
                p1.StartInfo.FileName = fn
                p1.StartInfo.CreateNoWindow = True
                p1.Start()

            Catch ex As Exception
                MsgBox("Report Error / Not Installed. " + ex.Message + " " + "Please Install correct verion of Crystral Report from http://www.downloads-portal.example/downloads/CRpt/Creport_32.rar")
                Exit Sub
            Finally
                Me.Cursor = Cursors.Default
                If Report IsNot Nothing Then
                    Report.Close()
                    Report.Dispose()
                End If
            End Try


        End If

    End Sub

    Private Sub strdprint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' For example, CENTRES "AB,CD" lists AB and CD.
        Dim allowedcentres() As String = CENTRES.Split(","c)
        cmbcentre.Items.Clear()
        Dim ds As DataTable
        ' The user 12248 (DEFAULTUSER's id before the "-") sees every centre, ignoring CENTRES.
        If DEFAULTUSER.Split("-")(0) = "12248" Then
            ds = getsdata("sp_getallcentres")


            For i As Int16 = 0 To ds.Rows.Count - 1
                cmbcentre.Items.Add(ds.Rows(i)(0).ToString)
            Next
        ElseIf CENTRES = "*" Then

            cmbcentre.Items.Clear()
            cmbcentre.Items.Add(DEFAULTRCCODE)
        Else
            If allowedcentres.Length > 0 Then
                For i As Int16 = 0 To allowedcentres.Length - 1
                    cmbcentre.Items.Add(allowedcentres(i).ToString)
                Next
            Else
                cmbcentre.Items.Clear()
                cmbcentre.Items.Add(DEFAULTRCCODE)
            End If
     
        End If
    End Sub
End Class

' Fills the enrolment details form when it loads. It first prepares a 7-point font file for
' iTextSharp PDF text and draws a thin grey frame sized to Eform1's SplitContainer2.Panel2. It
' then reads the transaction record for current_eno through the sp_gettransdetails stored
' procedure. The record is shown in the labels, and its program, batch, centre and fee plan are
' copied into the shared current_* values.
Imports System.Data.SqlTypes
Imports System.Data.SqlClient

Imports System.IO.Path
Imports System.Reflection
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Partial Public Class enrscr1
    Inherits System.Windows.Forms.Form

    Private Sub enrscr1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' CodeBase is a file URI, so the directory name keeps a "file:\" or "file:" prefix that
        ' the nested Replace calls strip to leave a plain folder path.
        Dim Direc = GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().GetName().CodeBase)

        Direc = Replace(Replace(Direc, "file:\", ""), "file:", "")
        ' The registration runs only while the font name is unregistered, so reopening the form
        ' skips it.
        If FontFactory.IsRegistered("Rupee_Foradian.ttf") = False Then
            FontFactory.Register(Direc)
        End If
        Dim Path1 = Direc + "\Rupee_Foradian.ttf"
        f3 = FontFactory.GetFont(Path1, "Identity-H", BaseFont.NOT_EMBEDDED, 7)


        ' Panels 1 and 3 become 5-pixel-wide strips the full host height, and panels 2 and 4
        ' become 5-pixel-tall strips the full host width.
        Dim hd As Integer = Eform1.SplitContainer2.Panel2.Height
        Dim wd As Integer = Eform1.SplitContainer2.Panel2.Width
        Dim CL1 As System.Drawing.Color = System.Drawing.Color.Gainsboro
        Dim CL2 As System.Drawing.Color = System.Drawing.Color.FromArgb(206, 0, 0)

        Panel1.Size = New System.Drawing.Size(5, hd)
        Panel1.BackColor = CL1

        Panel2.Size = New System.Drawing.Size(wd, 5)
        Panel2.BackColor = CL1

        Panel3.Size = New System.Drawing.Size(5, hd)
        Panel3.BackColor = CL1

        Panel4.Size = New System.Drawing.Size(wd, 5)
        Panel4.BackColor = CL1


        Panel5.BackColor = System.Drawing.Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = System.Drawing.Color.FromArgb(0, 0, 0)

        Try
            Dim param(0) As SqlParameter

            param(0) = New SqlParameter("@eno", SqlDbType.VarChar, 50)
            param(0).Direction = ParameterDirection.Input
            param(0).Value = current_eno

            Dim dt As New DataTable
            ' Only the first returned row is read; with no rows the labels and current_* values
            ' keep their earlier contents.
            dt = enrcheck("[sp_gettransdetails]", param)

            If (dt.Rows.Count > 0) Then
                Me.Lname.Text = dt.Rows(0).Item("candidatename").ToString
                Me.Lfname.Text = dt.Rows(0).Item("fathername").ToString
                Me.Lsid.Text = dt.Rows(0).Item("sid").ToString
                Me.Ldob.Text = dt.Rows(0).Item("dateofbirth").ToString
                Me.Lprogram.Text = dt.Rows(0).Item("cprogram").ToString
                current_program = dt.Rows(0).Item("cprogram").ToString
                Me.Lbatch.Text = dt.Rows(0).Item("batchcode").ToString
                current_batch = dt.Rows(0).Item("batchcode").ToString
                Me.Lmobile.Text = dt.Rows(0).Item("candidatemobile").ToString
                Me.Lmail.Text = dt.Rows(0).Item("candidatemailid").ToString
                Me.Laddress.Text = dt.Rows(0).Item("address").ToString
                Me.Lsex.Text = dt.Rows(0).Item("sex").ToString
                Me.Lcentre.Text = dt.Rows(0).Item("cstudy").ToString
                current_centre = dt.Rows(0).Item("cstudy").ToString
                Me.Lfeeplan.Text = dt.Rows(0).Item("feeplancode").ToString
                current_feeplan = dt.Rows(0).Item("feeplancode").ToString
            End If

        Catch ex As Exception
            ' Any failure, including a failed query, is shown in full and the form still opens.
            MsgBox(ex.ToString())
        End Try
    End Sub
End Class

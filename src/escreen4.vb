' Drives one step of an enrollment flow on a form embedded in Eform1: it fills the fee-plan and
' batch lists from stored procedures called through enrcheck, then opens a fee screen in
' Eform1.SplitContainer2.Panel1. Program and centre codes come from tprogram and tstudy, and the
' academic year is fixed to AYStart at load. Each lookup appends a comma-terminated token to the
' shared e_exception string. Button1 copies the choices into shared current_* values before
' calling setexitplancode and SaveFeePlanCode, which read them, and only then shows feecalc3.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Public Class escreen4
    Inherits System.Windows.Forms.Form
    Private Sub escreen4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim h, w As Integer
        Dim fcol1, fcol2 As Color
        ' The four 5-pixel panels are sized from Eform1's right-hand panel, so the frame matches
        ' the host area as it is at load time.
        h = Eform1.SplitContainer1.Panel2.Height
        w = Eform1.SplitContainer1.Panel2.Width
        fcol1 = Color.Gainsboro
        fcol2 = Color.FromArgb(206, 0, 0)
        'size
        Panel1.Size = New System.Drawing.Size(5, h)
        Panel1.BackColor = fcol1
        Panel2.Size = New System.Drawing.Size(w, 5)
        Panel2.BackColor = fcol1
        Panel3.Size = New System.Drawing.Size(5, h)
        Panel3.BackColor = fcol1
        Panel4.Size = New System.Drawing.Size(w, 5)
        Panel4.BackColor = fcol1
        Panel5.BackColor = Color.FromArgb(255, 255, 255)
        Panel5.ForeColor = Color.FromArgb(0, 0, 0)
        ' The year list holds only AYStart and is disabled, so cmbbatch_Click's non-empty year
        ' check always passes from here.
        cmbay.Items.Clear()
        cmbay.Items.Add(AYStart)
        cmbay.Text = AYStart
        cmbay.Enabled = False
        Rbtab2.Visible = False
    End Sub
    Private Sub cmbfp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbfp.Click
        Dim val1 As SqlParameter()
        ' The list is cleared before the field check, so with program or centre blank a click
        ' leaves it empty rather than stale.
        cmbfp.Items.Clear()
        If Trim(tprogram.Text) <> "" And Trim(tstudy.Text) <> "" Then
            val1 = {New SqlParameter("@programcode", SqlDbType.NVarChar, 20), New SqlParameter("@centrecode", SqlDbType.NVarChar, 20), New SqlParameter("@validon", SqlDbType.VarChar, 10)}
            val1(0).Direction = ParameterDirection.Input
            val1(0).Value = Trim(tprogram.Text)
            val1(1).Direction = ParameterDirection.Input
            val1(1).Value = Trim(tstudy.Text)
            val1(2).Direction = ParameterDirection.Input
            ' validon is sent as a yyyy-MM-dd string, so the date reaches the procedure in that
            ' text form.
            val1(2).Value = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
            Dim ds11c As New DataTable
            ds11c = enrcheck("sp_checkenr8n", val1)
            If ds11c.Rows.Count > 0 Then
                For ic As Object = 0 To ds11c.Rows.Count - 1
                    ' Column 2 of each row becomes a choice.
                    cmbfp.Items.Add(ds11c.Rows(ic)(2).ToString())
                Next
                Dim diffdays As Long
                ' Only the first row's column 3 date is compared. If it was yesterday, diffdays is
                ' 1 and "FPX1," is appended; if it is three days ahead, diffdays is -3 and
                ' "FPW-3,".
                diffdays = DateDiff(DateInterval.Day, Convert.ToDateTime(ds11c.Rows(0)(3).ToString), Convert.ToDateTime(Today))
                If diffdays > 0 Then
                    e_exception = e_exception & "FPX" & diffdays & ","
                Else
                    e_exception = e_exception & "FPW" & diffdays & ","
                End If
            Else
                e_exception = e_exception & "FPNO" & ","
            End If
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If cmbfp.Text <> "" And cmbbatch.Text <> "" Then
            ' current_feeplan must be set before setexitplancode, which reads it.
            current_feeplan = cmbfp.Text
            setexitplancode()
            current_regno = tregno.Text
            current_centre = tstudy.Text
            current_program = tprogram.Text
            current_feeplan = cmbfp.Text
            ' The form date is today in yyyy-MM-dd text.
            current_formdate = Convert.ToDateTime(Today).ToString("yyyy-MM-dd")
            current_batch = cmbbatch.Text
            ' With no year chosen, the current calendar year is used, e.g. "2024".
            If cmbay.Text = "" Then
                current_say = Today.Year.ToString
            Else
                current_say = cmbay.Text
            End If
            ' This runs before the new form is added to SplitContainer2.Panel1.
            clearpanel21()
            ' InStr matches anywhere in the number, so "A300001" matches because InStr returns 2.
            If InStr(current_regno, "30000") > 0 Or InStr(current_regno, "30009") > 0 Then
                e_exception = e_exception & "ED" & ","
            End If
            ' This records current_feeplan and current_batch against the registration shown in tregno
            ' before the fee calculation screen opens.
            SaveFeePlanCode()
            Dim frm As New feecalc3()
            ' Set the Child Form as TopLevel False so it can be inserted in a panel.
            frm.TopLevel = False

            Eform1.SplitContainer2.Panel1.Controls.Add(frm)
            frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frm.Dock = DockStyle.Fill
            frm.Show()
            ' These three shared references are taken from the new form only after Show.
            dg = frm.dgschol
            lsc = frm.lstat1
            lfp = frm.lstat2
        Else
            MsgBox("Please check your Feeplan Code and Batch details.")
        End If
    End Sub
    ''' <summary>
    ''' The registration number comes straight from tregno, while plan and batch come from the
    ''' shared values set in Button1_Click, so this must run after them.
    ''' </summary>
    Private Sub SaveFeePlanCode()
        Dim val1(2) As SqlParameter
        val1(0) = New SqlParameter("@RegNo", SqlDbType.VarChar, 500)
        val1(0).Direction = ParameterDirection.Input
        val1(0).Value = tregno.Text.ToString()
        val1(1) = New SqlParameter("@FeeplanCode", SqlDbType.VarChar, 500)
        val1(1).Direction = ParameterDirection.Input
        val1(1).Value = current_feeplan
        val1(2) = New SqlParameter("@Batch", SqlDbType.VarChar, 500)
        val1(2).Direction = ParameterDirection.Input
        val1(2).Value = current_batch
        Dim ds11 As New DataTable
        ds11 = enrcheck("sp_CheckFeePlanCodeRegNoMap", val1)

    End Sub
    Private Sub setexitplancode()
        ' This reset stops a plan with no exit-plan row from keeping the previous plan's code.
        current_exitplancode = ""
        Dim val1(0) As SqlParameter
        val1(0) = New SqlParameter("@fpcode", SqlDbType.VarChar, 500)
        val1(0).Direction = ParameterDirection.Input
        val1(0).Value = current_feeplan
        Dim ds11 As New DataTable
        ds11 = enrcheck("sp_checkexitplan", val1)

        If ds11.Rows.Count > 0 Then
            ' The first column of the first row is trimmed and upper-cased, so " ab1 " becomes
            ' "AB1".
            current_exitplancode = UCase(LTrim(RTrim(ds11.Rows(0)(0).ToString)))
        End If
    End Sub

    Private Sub cmbbatch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbbatch.Click
        Dim val1 As SqlParameter()
        ' The year must also have at least four characters, or Substring(2, 2) below throws.
        If cmbay.Text = "" Then
            MsgBox("Please select the academic year begining")
            Exit Sub
        End If
        val1 = {New SqlParameter("@centre", SqlDbType.NVarChar, 10), New SqlParameter("@program", SqlDbType.NVarChar, 10), New SqlParameter("@years", SqlDbType.NVarChar, 10)}
        val1(0).Direction = ParameterDirection.Input
        val1(0).Value = tstudy.Text
        val1(1).Direction = ParameterDirection.Input
        val1(1).Value = tprogram.Text
        val1(2).Direction = ParameterDirection.Input
        ' Only the last two digits of the year are sent, so "2024" becomes "24".
        val1(2).Value = cmbay.Text.Substring(2, 2)
        ' Clearing happens after the year check, so an early exit leaves the previous batch list
        ' intact.
        cmbbatch.Items.Clear()
        Dim ds As New DataTable
        ds = enrcheck("sp_Egetbatch", val1)
        If ds.Rows.Count > 0 Then
            For ik As Int16 = 0 To ds.Rows.Count - 1
                cmbbatch.Items.Add(ds.Rows(ik)(0).ToString())
            Next
            e_exception = e_exception & "ABA" & ","
        Else
            e_exception = e_exception & "ABNA" & ","
        End If
    End Sub

    Private Sub cmbbatch_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbbatch.SelectedIndexChanged
        ' The label is blanked on every batch change, even when the new text is empty.
        Label6.Text = ""
        If cmbbatch.Text <> "" Then

            Dim val As SqlParameter()
            val = {New SqlParameter("@centre", SqlDbType.NVarChar, 10), New SqlParameter("@program", SqlDbType.NVarChar, 10), New SqlParameter("@batch", SqlDbType.NVarChar, 250)}
            val(0).Direction = ParameterDirection.Input
            val(0).Value = tstudy.Text
            val(1).Direction = ParameterDirection.Input
            val(1).Value = tprogram.Text
            val(2).Direction = ParameterDirection.Input
            val(2).Value = cmbbatch.Text
            Dim ds As New DataTable
            ds = enrcheck("sp_getbatchcount", val)
            If ds.Rows.Count > 0 Then
            End If
        End If
    End Sub

    Private Sub Rbtab1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtab1.CheckedChanged
        If Rbtab1.Checked = True Then
            ' Checking Rbtab1 sets TAB_option to "NO", and unchecking it resets it to an empty
            ' string.
            TAB_option = "NO"
        Else
            TAB_option = ""
        End If
    End Sub

    Private Sub Rbtab2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Rbtab2.CheckedChanged
        If Rbtab2.Checked = True Then
            ' Rbtab2 embeds TAB1 the same way Button1 embeds feecalc3, but it sets only dg.
            clearpanel21()
            Dim frm As New TAB1
            frm.TopLevel = False
            Eform1.SplitContainer2.Panel1.Controls.Add(frm)
            frm.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            frm.Dock = DockStyle.Fill
            frm.Show()
            dg = frm.dgschol
        Else
            TAB_option = ""
        End If
    End Sub

    Private Sub cmbfp_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbfp.SelectedIndexChanged

    End Sub
End Class

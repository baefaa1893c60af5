Imports System.Data.SqlClient
''' <summary>
''' "Collect Additional": collects one additional fee (company and category of sp_getadditional) for
''' the current enrolment. An NEFT payment is looked up on the NEFT screen, which hands its serial
''' and date back through the Shared fields and returnneft, as it does for feecalc5 and transfer9.
''' </summary>
Public Class Additional
    Public Shared Ainsno As String = ""
    Public Shared Ainsdate As String = ""
    Public Shared neft_amt As Integer
    ' The screen on view, which returnneft fills in.
    Private Shared shown As Additional
    Dim dtr As New DataTable

    Private Sub Additional_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        shown = Me
        Dim h As Integer = Eform1.SplitContainer1.Panel2.Height
        Dim w As Integer = Eform1.SplitContainer1.Panel2.Width
        Panel1.Size = New Size(5, h)
        Panel1.BackColor = Color.Gainsboro
        Panel2.Size = New Size(w, 5)
        Panel2.BackColor = Color.Gainsboro
        Panel3.Size = New Size(5, h)
        Panel3.BackColor = Color.Gainsboro
        Panel4.Size = New Size(w, 5)
        Panel4.BackColor = Color.Gainsboro
        cmbco.Items.Clear()
        cmbcat.Items.Clear()
        cmbmode.Items.Clear()
        cmbmode.Items.AddRange(New Object() {"CASH", "DD", "NEFT"})
        ' Row i of dtr is company i of cmbco: 0 company, 1 category, 2 fee head.
        dtr = enrcheck1("sp_getadditional")
        For i = 0 To dtr.Rows.Count - 1
            cmbco.Items.Add(dtr.Rows(i).Item(0).ToString)
            If Not cmbcat.Items.Contains(dtr.Rows(i).Item(1).ToString) Then cmbcat.Items.Add(dtr.Rows(i).Item(1).ToString)
        Next
    End Sub

    Private Sub cmbco_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbco.SelectedIndexChanged, cmbcat.SelectedIndexChanged
        If cmbco.SelectedIndex >= 0 And cmbcat.Text <> "" Then
            lfhead.Text = dtr.Rows(cmbco.SelectedIndex).Item(2).ToString
        Else
            lfhead.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' NEFT opens the NEFT screen for the amount entered; the instrument number and date then come
    ''' only from the transaction chosen there.
    ''' </summary>
    Private Sub cmbmode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbmode.SelectedIndexChanged
        Ainsno = ""
        Ainsdate = ""
        tinsno.Text = ""
        tinsdate.Text = "ddMMyyyy"
        tbank.Text = ""
        tinsno.ReadOnly = (cmbmode.Text <> "DD")
        tinsdate.ReadOnly = (cmbmode.Text <> "DD")
        tbank.ReadOnly = (cmbmode.Text <> "DD")
        If cmbmode.Text = "NEFT" Then
            If Val(tamount.Text) <= 0 Then
                MsgBox("Please enter the amount first.")
                cmbmode.SelectedIndex = -1
                Exit Sub
            End If
            neft_amt = Val(tamount.Text)
            neft_payment_found = 0
            feecalc5.neft_type = "fee"
            current_screen = "Additional"
            clearpanel21()
            Dim f As New NEFT()
            f.TopLevel = False
            Eform1.SplitContainer2.Panel1.Controls.Add(f)
            f.FormBorderStyle = FormBorderStyle.None
            f.Dock = DockStyle.Fill
            f.Show()
        End If
    End Sub

    ''' <summary>
    ''' Called by the NEFT screen once a transaction is chosen: its serial and date (ddMMyyyy) become
    ''' the instrument number and date of the collection.
    ''' </summary>
    Public Shared Sub returnneft()
        If shown Is Nothing OrElse shown.IsDisposed Then Exit Sub
        If neft_payment_found = 1 Then
            shown.tinsno.Text = Ainsno
            shown.tinsdate.Text = Ainsdate
            shown.tbank.Text = "Axis Bank"
            neft_payment_found = 0
        Else
            shown.cmbmode.SelectedIndex = -1
        End If
        clearpanel21()
    End Sub

    Private Sub bend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bend.Click
        If cmbco.Text = "" Or cmbcat.Text = "" Then
            MsgBox("Please Select the Company and the Category")
            Exit Sub
        End If
        If Val(tamount.Text) <= 0 Or Not IsNumeric(tamount.Text) Then
            MsgBox("Please enter the amount.")
            Exit Sub
        End If
        If cmbmode.Text = "" Then
            MsgBox("Please select the Mode")
            Exit Sub
        End If
        If cmbmode.Text = "NEFT" And (Ainsno = "" Or Val(tamount.Text) <> neft_amt) Then
            MsgBox("Please select the NEFT transaction of this amount.")
            Exit Sub
        End If
        Dim insdate As Object = DBNull.Value
        If cmbmode.Text <> "CASH" Then
            If Trim(tinsno.Text) = "" Then
                MsgBox("Please enter the Instrument No.")
                Exit Sub
            End If
            Try
                insdate = DateTime.ParseExact(Trim(tinsdate.Text), "ddMMyyyy", System.Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd")
            Catch ex As Exception
                MsgBox("Date Conversion Error.")
                Exit Sub
            End Try
        End If
        Dim p(9) As SqlParameter
        p(0) = New SqlParameter("@eno", SqlDbType.NVarChar, 25)
        p(0).Value = current_eno
        p(1) = New SqlParameter("@company", SqlDbType.NVarChar, 200)
        p(1).Value = cmbco.Text
        p(2) = New SqlParameter("@category", SqlDbType.NVarChar, 200)
        p(2).Value = cmbcat.Text
        p(3) = New SqlParameter("@feehead", SqlDbType.NVarChar, 50)
        p(3).Value = lfhead.Text
        p(4) = New SqlParameter("@mode", SqlDbType.VarChar, 10)
        p(4).Value = cmbmode.Text
        p(5) = New SqlParameter("@insno", SqlDbType.NVarChar, 50)
        p(5).Value = IIf(cmbmode.Text = "CASH", DBNull.Value, Trim(tinsno.Text))
        p(6) = New SqlParameter("@insdate", SqlDbType.VarChar, 10)
        p(6).Value = insdate
        p(7) = New SqlParameter("@bank", SqlDbType.NVarChar, 100)
        p(7).Value = Trim(tbank.Text)
        p(8) = New SqlParameter("@amount", SqlDbType.BigInt)
        p(8).Value = Val(tamount.Text)
        p(9) = New SqlParameter("@user", SqlDbType.NVarChar, 50)
        p(9).Value = DEFAULTUSER
        Dim dt As DataTable = enrcheck("sp_insertadditional", p)
        If dt.Rows.Count > 0 AndAlso InStr(dt.Rows(0)(0).ToString, "Error") > 0 Then
            MsgBox(dt.Rows(0)(0).ToString)
            Exit Sub
        End If
        ' One collection per opening, as on the other collection screens.
        bend.Enabled = False
        MsgBox("Collected. Receipt No. " & If(dt.Rows.Count > 0, dt.Rows(0)(0).ToString, ""))
    End Sub

End Class

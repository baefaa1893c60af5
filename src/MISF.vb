''' <summary>
''' Acts as a menu hub. Each menu item click stores a text option code in the shared MISFOption
''' field. It then calls clearpanel12, clearpanel21 and clearpanel22, and embeds a new borderless
''' child form that fills Panel2 of Eform1's SplitContainer1. Most items open MISF1, and the bank
''' master item opens FbankMaster. The option code is written before the child form is created, so
''' any code in that form that reads MISFOption during construction or Load sees the current choice.
''' Within this class, the shared field is the one way the selected menu item reaches the child
''' form.
''' </summary>
Public Class MISF
    ''' <summary>
    ''' Shared, so the value persists across instances and stays set after a handler returns, until
    ''' the next menu click overwrites it. It is declared without an As clause, so its type is
    ''' Object and it holds a String.
    ''' </summary>
    Public Shared MISFOption = ""
    Private Sub CashToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CashToolStripMenuItem.Click
        ' The code "OTAT-Cash" must be assigned before MISF1 is constructed below, so the new form
        ' can read it as soon as it starts.
        MISFOption = "OTAT-Cash"

        ' The three clear calls run before the new child form is added, so whatever they do to the
        ' host panels is done before the form appears.
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim f As New MISF1
        ' A Form must have TopLevel set to False before it is added to another control's Controls
        ' collection. Otherwise WinForms raises an ArgumentException when Add runs.
        f.TopLevel = False
        ' Panel2 of Eform1's SplitContainer1 becomes the parent, so the form is shown inside the
        ' main window's right-hand area rather than as a separate window.
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        ' Removing the border hides the title bar and resize frame, so the embedded form looks
        ' like part of the host panel.
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        ' Fill docking makes the form resize with Panel2, for example when the splitter moves.
        f.Dock = DockStyle.Fill
        ' Show is called after the parent, border and docking are set, so the form first appears
        ' already embedded.
        f.Show()
    End Sub

    ''' <summary>
    ''' The Load handler is empty, so no state is prepared when this form opens. MISFOption keeps
    ''' its previous value until a menu item sets it.
    ''' </summary>
    Private Sub MISF_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub WalletToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WalletToolStripMenuItem.Click
        ' This handler and the ones below repeat the same clear-and-embed sequence. Only the
        ' option code, and for the bank master the form type, differ.
        MISFOption = "OTAT-Wallet"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub CardPaymentToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CardPaymentToolStripMenuItem.Click
        MISFOption = "OTAT-Card"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub NEFTToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTToolStripMenuItem.Click
        MISFOption = "OTAT-NEFT"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub SalesToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesToolStripMenuItem1.Click
        ' Codes starting "Tab-" cover sales, collection and purchase, while "OTAT-" codes cover
        ' payment modes. The child form receives only this string to tell the cases apart.
        MISFOption = "Tab-Sales"
        clearpanel12()
        clearpanel21()
        clearpanel22()

        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub CollectionToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CollectionToolStripMenuItem1.Click
        MISFOption = "Tab-Collection"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub PurchaseToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseToolStripMenuItem1.Click
        MISFOption = "Tab-Purchase"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub PDCStatusToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PDCStatusToolStripMenuItem.Click
        ' The "PDCStatus-I" code differs from "PDCStatusRR-I", set by the replaced instruments
        ' handler, so any comparison on MISFOption must match each string exactly, including case
        ' and hyphens.
        MISFOption = "PDCStatus-I"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub NEFTModifyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NEFTModifyToolStripMenuItem.Click
        MISFOption = "NEFT-Modify"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub BankMasterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BankMasterToolStripMenuItem.Click
        MISFOption = "Reconcilation1"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        ' This is the one handler that embeds FbankMaster instead of MISF1. It still sets
        ' MISFOption to "Reconcilation1" first, in the same order as the others.
        Dim f As New FbankMaster
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub ViewStatementToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewStatementToolStripMenuItem.Click
        ' "View Stmt" and "View Reconc" contain spaces, unlike most other codes, so matching
        ' against them must keep the space exactly.
        MISFOption = "View Stmt"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub ViewReconcilationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewReconcilationToolStripMenuItem.Click
        MISFOption = "View Reconc"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub BouncedInstsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ReplacedInstsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplacedInstsToolStripMenuItem.Click
        ' Selecting replaced instruments sets "PDCStatusRR-I" and opens the same MISF1 form as PDC
        ' status, with the option code as the only difference.
        MISFOption = "PDCStatusRR-I"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub OTATOfflineToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OTATOfflineToolStripMenuItem.Click
        MISFOption = "OTATo"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub OTATCardToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OTATCardToolStripMenuItem.Click
        MISFOption = "OTATc"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub EnrollmentDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EnrollmentDataToolStripMenuItem.Click
        MISFOption = "EnrData"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()

    End Sub

    Private Sub CentreTransfersToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CentreTransfersToolStripMenuItem.Click
        MISFOption = "transCC"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub

    Private Sub ProgramUpgradeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ProgramUpgradeToolStripMenuItem.Click
        ' The program upgrade item sets "transPP", next to "transCC" from centre transfers. Both
        ' open MISF1 and rely on MISFOption to pick the behaviour.
        MISFOption = "transPP"
        clearpanel12()
        clearpanel21()
        clearpanel22()
        Dim f As New MISF1
        f.TopLevel = False
        Eform1.SplitContainer1.Panel2.Controls.Add(f)
        f.FormBorderStyle = Windows.Forms.FormBorderStyle.None
        f.Dock = DockStyle.Fill
        f.Show()
    End Sub
End Class

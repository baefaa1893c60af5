Partial Class Home
    Inherits System.Windows.Forms.Form

    Friend WithEvents DemandNoteMegacosmToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

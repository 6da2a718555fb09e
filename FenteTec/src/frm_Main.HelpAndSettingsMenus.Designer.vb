Partial Class frm_Main
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnuVisitorExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuHelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFaq As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSettings As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDataCnn As System.Windows.Forms.ToolStripMenuItem
End Class

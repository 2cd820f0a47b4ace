Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents mnubewvalidateremove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cb_tpsaldofilter As System.Windows.Forms.CheckBox
    Friend WithEvents MnumobileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnumobileimportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ss_mobilebuchungen As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tmrSplitSave As System.Windows.Forms.Timer

End Class

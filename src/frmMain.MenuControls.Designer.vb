Partial Class frmMain
    Inherits System.Windows.Forms.Form

    Friend WithEvents MnudbconnectToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbuserchangeToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbdisconnectToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbcreateToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbsetupToolStripMenuItem1 As Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_buchungnr As Windows.Forms.Label
    Friend WithEvents tb_buchungnr As Windows.Forms.TextBox
    Friend WithEvents cb_userfield1 As Windows.Forms.ComboBox
    Friend WithEvents cb_userfield2 As Windows.Forms.ComboBox
    Friend WithEvents cb_userfield3 As Windows.Forms.ComboBox
    Friend WithEvents Summebefore As Windows.Forms.TabPage
    Friend WithEvents grdKontosummebefore As Windows.Forms.DataGridView
    Friend WithEvents Summebetween As Windows.Forms.TabPage
    Friend WithEvents grdKontosummebetween As Windows.Forms.DataGridView
    Friend WithEvents cbfilterstate As Windows.Forms.CheckBox
    Friend WithEvents MnudbtoolsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents Mnudbtoolimportfromv2ToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents lbl_groupTP As Windows.Forms.Label
    Friend WithEvents cb_groupTP As Windows.Forms.ComboBox
    Friend WithEvents lbl_groupLT As Windows.Forms.Label
    Friend WithEvents cb_groupLT As Windows.Forms.ComboBox
    Friend WithEvents MnudbbackupToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbrestoreToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnutipToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudocuments As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuedit As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnutpdocuments As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnultdocuments As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnubewegungenToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubewbuchung As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubewedit As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubewdocuments As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuchainadd As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuchainerase As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudocumentsToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuautosortToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnudbvacuumToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCreateDummyDataToolStripMenuItem As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnudbrefresh As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuvalidateremove As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuvalidateadd As Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnubewvalidateadd As Windows.Forms.ToolStripMenuItem
End Class

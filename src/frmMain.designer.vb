Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.mnuprogramToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSetupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuinfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuhelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnutipToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MnuexitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbdisconnectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbuserchangeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbcreateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbsetupToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbtoolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Mnudbtoolimportfromv2ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbbackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbrestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnudbvacuumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuCreateDummyDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudbrefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.TauschpartnerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutpadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutpedit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnutpdocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.PalettToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnultadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnultedit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnultdocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnubewegungenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubewbuchung = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubewedit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubewdocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubewvalidateadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnubewvalidateremove = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CallanalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditanalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CreateanalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudocumentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnuautosortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnumobileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MnumobileimportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgDBopen = New System.Windows.Forms.OpenFileDialog()
        Me.ss_palkto = New System.Windows.Forms.StatusStrip()
        Me.ss_connectioninfo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_dbuser = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_LicenceNo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_register = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_mobilebuchungen = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_capsLock = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ss_numLock = New System.Windows.Forms.ToolStripStatusLabel()
        Me.dlgDBsave = New System.Windows.Forms.SaveFileDialog()
        Me.dlgRPRTopen = New System.Windows.Forms.OpenFileDialog()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer7 = New System.Windows.Forms.SplitContainer()
        Me.gb_tauschpartner = New System.Windows.Forms.GroupBox()
        Me.SplitContainer9 = New System.Windows.Forms.SplitContainer()
        Me.lbl_groupTP = New System.Windows.Forms.Label()
        Me.cb_groupTP = New System.Windows.Forms.ComboBox()
        Me.btnmakestandardmain = New System.Windows.Forms.Button()
        Me.btnerasemain = New System.Windows.Forms.Button()
        Me.lbl_filterTP = New System.Windows.Forms.Label()
        Me.tbFilterTP = New System.Windows.Forms.TextBox()
        Me.btnTauschpartnerNew = New System.Windows.Forms.Button()
        Me.btnTauschpartnerEdit = New System.Windows.Forms.Button()
        Me.btnmakemain = New System.Windows.Forms.Button()
        Me.cb_tpsaldofilter = New System.Windows.Forms.CheckBox()
        Me.cb_tpstatus = New System.Windows.Forms.CheckBox()
        Me.grdTauschpartner = New System.Windows.Forms.DataGridView()
        Me.gb_palett = New System.Windows.Forms.GroupBox()
        Me.SplitContainer8 = New System.Windows.Forms.SplitContainer()
        Me.lbl_groupLT = New System.Windows.Forms.Label()
        Me.cb_groupLT = New System.Windows.Forms.ComboBox()
        Me.cb_ltstatus = New System.Windows.Forms.CheckBox()
        Me.lbl_filterLT = New System.Windows.Forms.Label()
        Me.tbFilterLT = New System.Windows.Forms.TextBox()
        Me.btnLadungstraegerNew = New System.Windows.Forms.Button()
        Me.btnLadungstraegerEdit = New System.Windows.Forms.Button()
        Me.grdLadungstraeger = New System.Windows.Forms.DataGridView()
        Me.btntransact = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer13 = New System.Windows.Forms.SplitContainer()
        Me.gb_Anzeigezeitraum = New System.Windows.Forms.GroupBox()
        Me.cb_abdatum = New System.Windows.Forms.CheckBox()
        Me.cb_bisdatum = New System.Windows.Forms.CheckBox()
        Me.dtpbisdatum = New System.Windows.Forms.DateTimePicker()
        Me.dtpabdatum = New System.Windows.Forms.DateTimePicker()
        Me.gb_KontoFilter = New System.Windows.Forms.GroupBox()
        Me.SplitContainer14 = New System.Windows.Forms.SplitContainer()
        Me.cbfilterstate = New System.Windows.Forms.CheckBox()
        Me.btneraseKontofilter = New System.Windows.Forms.Button()
        Me.FLPFilter = New System.Windows.Forms.FlowLayoutPanel()
        Me.lbl_buchungnr = New System.Windows.Forms.Label()
        Me.tb_buchungnr = New System.Windows.Forms.TextBox()
        Me.lbl_belegnr = New System.Windows.Forms.Label()
        Me.tb_belegnr = New System.Windows.Forms.TextBox()
        Me.lbl_comment = New System.Windows.Forms.Label()
        Me.tb_comment = New System.Windows.Forms.TextBox()
        Me.lbl_text = New System.Windows.Forms.Label()
        Me.tb_text = New System.Windows.Forms.TextBox()
        Me.lbluserfield1 = New System.Windows.Forms.Label()
        Me.cb_userfield1 = New System.Windows.Forms.ComboBox()
        Me.lbluserfield2 = New System.Windows.Forms.Label()
        Me.cb_userfield2 = New System.Windows.Forms.ComboBox()
        Me.lbluserfield3 = New System.Windows.Forms.Label()
        Me.cb_userfield3 = New System.Windows.Forms.ComboBox()
        Me.gb_konto = New System.Windows.Forms.GroupBox()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.lblKontoInfo = New System.Windows.Forms.Label()
        Me.grdKonto = New System.Windows.Forms.DataGridView()
        Me.gb_kontosums = New System.Windows.Forms.GroupBox()
        Me.tabSumgrids = New System.Windows.Forms.TabControl()
        Me.Summe = New System.Windows.Forms.TabPage()
        Me.grdKontoSumme = New System.Windows.Forms.DataGridView()
        Me.Summebefore = New System.Windows.Forms.TabPage()
        Me.grdKontosummebefore = New System.Windows.Forms.DataGridView()
        Me.Summebetween = New System.Windows.Forms.TabPage()
        Me.grdKontosummebetween = New System.Windows.Forms.DataGridView()
        Me.cmnu_grid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnucolumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuresetgridstate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnusavegridstate = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrDBcheck = New System.Windows.Forms.Timer(Me.components)
        Me.cmnu_grid2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuedit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnudocuments = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuchainadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuchainerase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuvalidateadd = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuvalidateremove = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuunlock = New System.Windows.Forms.ToolStripMenuItem()
        Me.tmrDBstatusbar = New System.Windows.Forms.Timer(Me.components)
        Me.tmrLicenseText = New System.Windows.Forms.Timer(Me.components)
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider()
        Me.tmrSplitSave = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain.SuspendLayout()
        Me.ss_palkto.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer7.Panel1.SuspendLayout()
        Me.SplitContainer7.Panel2.SuspendLayout()
        Me.SplitContainer7.SuspendLayout()
        Me.gb_tauschpartner.SuspendLayout()
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer9.Panel1.SuspendLayout()
        Me.SplitContainer9.Panel2.SuspendLayout()
        Me.SplitContainer9.SuspendLayout()
        CType(Me.grdTauschpartner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_palett.SuspendLayout()
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer8.Panel1.SuspendLayout()
        Me.SplitContainer8.Panel2.SuspendLayout()
        Me.SplitContainer8.SuspendLayout()
        CType(Me.grdLadungstraeger, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer13.Panel1.SuspendLayout()
        Me.SplitContainer13.Panel2.SuspendLayout()
        Me.SplitContainer13.SuspendLayout()
        Me.gb_Anzeigezeitraum.SuspendLayout()
        Me.gb_KontoFilter.SuspendLayout()
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer14.Panel1.SuspendLayout()
        Me.SplitContainer14.Panel2.SuspendLayout()
        Me.SplitContainer14.SuspendLayout()
        Me.FLPFilter.SuspendLayout()
        Me.gb_konto.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.grdKonto, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gb_kontosums.SuspendLayout()
        Me.tabSumgrids.SuspendLayout()
        Me.Summe.SuspendLayout()
        CType(Me.grdKontoSumme, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Summebefore.SuspendLayout()
        CType(Me.grdKontosummebefore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Summebetween.SuspendLayout()
        CType(Me.grdKontosummebetween, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmnu_grid.SuspendLayout()
        Me.cmnu_grid2.SuspendLayout()
        Me.SuspendLayout()
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuprogramToolStripMenuItem, Me.MnudatabaseToolStripMenuItem, Me.TauschpartnerToolStripMenuItem, Me.PalettToolStripMenuItem, Me.MnubewegungenToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.mnudocumentsToolStripMenuItem, Me.MnumobileToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.ShowItemToolTips = True
        Me.mnuMain.Size = New System.Drawing.Size(1029, 24)
        Me.mnuMain.TabIndex = 9
        Me.mnuMain.Text = "mnuMain"
        '
        'mnuprogramToolStripMenuItem
        '
        Me.mnuprogramToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSetupToolStripMenuItem, Me.ToolStripMenuItem2, Me.MnuinfoToolStripMenuItem, Me.MnuhelpToolStripMenuItem, Me.MnutipToolStripMenuItem, Me.ToolStripSeparator1, Me.MnuexitToolStripMenuItem})
        Me.mnuprogramToolStripMenuItem.Image = CType(resources.GetObject("mnuprogramToolStripMenuItem.Image"), System.Drawing.Image)
        Me.mnuprogramToolStripMenuItem.Name = "mnuprogramToolStripMenuItem"
        Me.mnuprogramToolStripMenuItem.Size = New System.Drawing.Size(106, 20)
        Me.mnuprogramToolStripMenuItem.Text = "mnuprogram"
        '
        'mnuSetupToolStripMenuItem
        '
        Me.mnuSetupToolStripMenuItem.Image = CType(resources.GetObject("mnuSetupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.mnuSetupToolStripMenuItem.Name = "mnuSetupToolStripMenuItem"
        Me.mnuSetupToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.mnuSetupToolStripMenuItem.Text = "mnusetup"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(138, 6)
        '
        'MnuinfoToolStripMenuItem
        '
        Me.MnuinfoToolStripMenuItem.Image = CType(resources.GetObject("MnuinfoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnuinfoToolStripMenuItem.Name = "MnuinfoToolStripMenuItem"
        Me.MnuinfoToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MnuinfoToolStripMenuItem.Text = "mnuinfo"
        '
        'MnuhelpToolStripMenuItem
        '
        Me.MnuhelpToolStripMenuItem.Image = CType(resources.GetObject("MnuhelpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnuhelpToolStripMenuItem.Name = "MnuhelpToolStripMenuItem"
        Me.MnuhelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.MnuhelpToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MnuhelpToolStripMenuItem.Text = "mnuhelp"
        '
        'MnutipToolStripMenuItem
        '
        Me.MnutipToolStripMenuItem.Image = CType(resources.GetObject("MnutipToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnutipToolStripMenuItem.Name = "MnutipToolStripMenuItem"
        Me.MnutipToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MnutipToolStripMenuItem.Text = "mnutip"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(138, 6)
        '
        'MnuexitToolStripMenuItem
        '
        Me.MnuexitToolStripMenuItem.Image = CType(resources.GetObject("MnuexitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnuexitToolStripMenuItem.Name = "MnuexitToolStripMenuItem"
        Me.MnuexitToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.MnuexitToolStripMenuItem.Text = "mnuexit"
        '
        'MnudatabaseToolStripMenuItem
        '
        Me.MnudatabaseToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnudbconnectToolStripMenuItem, Me.MnudbdisconnectToolStripMenuItem, Me.MnudbuserchangeToolStripMenuItem, Me.MnudbcreateToolStripMenuItem, Me.MnudbsetupToolStripMenuItem1, Me.MnudbtoolsToolStripMenuItem})
        Me.MnudatabaseToolStripMenuItem.Image = CType(resources.GetObject("MnudatabaseToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudatabaseToolStripMenuItem.Name = "MnudatabaseToolStripMenuItem"
        Me.MnudatabaseToolStripMenuItem.Size = New System.Drawing.Size(107, 20)
        Me.MnudatabaseToolStripMenuItem.Text = "mnudatabase"
        '
        'MnudbconnectToolStripMenuItem
        '
        Me.MnudbconnectToolStripMenuItem.Image = CType(resources.GetObject("MnudbconnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbconnectToolStripMenuItem.Name = "MnudbconnectToolStripMenuItem"
        Me.MnudbconnectToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MnudbconnectToolStripMenuItem.Tag = "NeedNoDB"
        Me.MnudbconnectToolStripMenuItem.Text = "mnudbconnect"
        '
        'MnudbdisconnectToolStripMenuItem
        '
        Me.MnudbdisconnectToolStripMenuItem.Image = CType(resources.GetObject("MnudbdisconnectToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbdisconnectToolStripMenuItem.Name = "MnudbdisconnectToolStripMenuItem"
        Me.MnudbdisconnectToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MnudbdisconnectToolStripMenuItem.Tag = "NeedDB"
        Me.MnudbdisconnectToolStripMenuItem.Text = "mnudbdisconnect"
        '
        'MnudbuserchangeToolStripMenuItem
        '
        Me.MnudbuserchangeToolStripMenuItem.Image = CType(resources.GetObject("MnudbuserchangeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbuserchangeToolStripMenuItem.Name = "MnudbuserchangeToolStripMenuItem"
        Me.MnudbuserchangeToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MnudbuserchangeToolStripMenuItem.Tag = "NeedDB"
        Me.MnudbuserchangeToolStripMenuItem.Text = "mnudbuserchange"
        '
        'MnudbcreateToolStripMenuItem
        '
        Me.MnudbcreateToolStripMenuItem.Image = CType(resources.GetObject("MnudbcreateToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbcreateToolStripMenuItem.Name = "MnudbcreateToolStripMenuItem"
        Me.MnudbcreateToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MnudbcreateToolStripMenuItem.Tag = "NeedNoDB"
        Me.MnudbcreateToolStripMenuItem.Text = "mnudbcreate"
        '
        'MnudbsetupToolStripMenuItem1
        '
        Me.MnudbsetupToolStripMenuItem1.Image = CType(resources.GetObject("MnudbsetupToolStripMenuItem1.Image"), System.Drawing.Image)
        Me.MnudbsetupToolStripMenuItem1.Name = "MnudbsetupToolStripMenuItem1"
        Me.MnudbsetupToolStripMenuItem1.Size = New System.Drawing.Size(174, 22)
        Me.MnudbsetupToolStripMenuItem1.Tag = "NeedDB"
        Me.MnudbsetupToolStripMenuItem1.Text = "mnudbsetup"
        '
        'MnudbtoolsToolStripMenuItem
        '
        Me.MnudbtoolsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Mnudbtoolimportfromv2ToolStripMenuItem, Me.MnudbbackupToolStripMenuItem, Me.MnudbrestoreToolStripMenuItem, Me.MnudbvacuumToolStripMenuItem, Me.MnuCreateDummyDataToolStripMenuItem, Me.mnudbrefresh})
        Me.MnudbtoolsToolStripMenuItem.Image = CType(resources.GetObject("MnudbtoolsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbtoolsToolStripMenuItem.Name = "MnudbtoolsToolStripMenuItem"
        Me.MnudbtoolsToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
        Me.MnudbtoolsToolStripMenuItem.Text = "mnudbtools"
        '
        'Mnudbtoolimportfromv2ToolStripMenuItem
        '
        Me.Mnudbtoolimportfromv2ToolStripMenuItem.Image = CType(resources.GetObject("Mnudbtoolimportfromv2ToolStripMenuItem.Image"), System.Drawing.Image)
        Me.Mnudbtoolimportfromv2ToolStripMenuItem.Name = "Mnudbtoolimportfromv2ToolStripMenuItem"
        Me.Mnudbtoolimportfromv2ToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.Mnudbtoolimportfromv2ToolStripMenuItem.Tag = "NeedNoDB"
        Me.Mnudbtoolimportfromv2ToolStripMenuItem.Text = "mnudbtoolimportfromv2"
        '
        'MnudbbackupToolStripMenuItem
        '
        Me.MnudbbackupToolStripMenuItem.Image = CType(resources.GetObject("MnudbbackupToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbbackupToolStripMenuItem.Name = "MnudbbackupToolStripMenuItem"
        Me.MnudbbackupToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MnudbbackupToolStripMenuItem.Tag = "NeedDB"
        Me.MnudbbackupToolStripMenuItem.Text = "mnudbbackup"
        '
        'MnudbrestoreToolStripMenuItem
        '
        Me.MnudbrestoreToolStripMenuItem.Image = CType(resources.GetObject("MnudbrestoreToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbrestoreToolStripMenuItem.Name = "MnudbrestoreToolStripMenuItem"
        Me.MnudbrestoreToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MnudbrestoreToolStripMenuItem.Tag = "NeedNoDB"
        Me.MnudbrestoreToolStripMenuItem.Text = "mnudbrestore"
        '
        'MnudbvacuumToolStripMenuItem
        '
        Me.MnudbvacuumToolStripMenuItem.Image = CType(resources.GetObject("MnudbvacuumToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnudbvacuumToolStripMenuItem.Name = "MnudbvacuumToolStripMenuItem"
        Me.MnudbvacuumToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MnudbvacuumToolStripMenuItem.Tag = "NeedDB"
        Me.MnudbvacuumToolStripMenuItem.Text = "mnudbvacuum"
        '
        'MnuCreateDummyDataToolStripMenuItem
        '
        Me.MnuCreateDummyDataToolStripMenuItem.Image = CType(resources.GetObject("MnuCreateDummyDataToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnuCreateDummyDataToolStripMenuItem.Name = "MnuCreateDummyDataToolStripMenuItem"
        Me.MnuCreateDummyDataToolStripMenuItem.Size = New System.Drawing.Size(208, 22)
        Me.MnuCreateDummyDataToolStripMenuItem.Tag = "NeedDB"
        Me.MnuCreateDummyDataToolStripMenuItem.Text = "mnuCreateDummyData"
        '
        'mnudbrefresh
        '
        Me.mnudbrefresh.Image = CType(resources.GetObject("mnudbrefresh.Image"), System.Drawing.Image)
        Me.mnudbrefresh.Name = "mnudbrefresh"
        Me.mnudbrefresh.Size = New System.Drawing.Size(208, 22)
        Me.mnudbrefresh.Tag = "NeedDB"
        Me.mnudbrefresh.Text = "mnudbrefresh"
        '
        'TauschpartnerToolStripMenuItem
        '
        Me.TauschpartnerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnutpadd, Me.mnutpedit, Me.mnutpdocuments})
        Me.TauschpartnerToolStripMenuItem.Image = CType(resources.GetObject("TauschpartnerToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TauschpartnerToolStripMenuItem.Name = "TauschpartnerToolStripMenuItem"
        Me.TauschpartnerToolStripMenuItem.Size = New System.Drawing.Size(133, 20)
        Me.TauschpartnerToolStripMenuItem.Text = "mnutauschpartner"
        '
        'mnutpadd
        '
        Me.mnutpadd.Image = CType(resources.GetObject("mnutpadd.Image"), System.Drawing.Image)
        Me.mnutpadd.Name = "mnutpadd"
        Me.mnutpadd.Size = New System.Drawing.Size(170, 22)
        Me.mnutpadd.Tag = "NeedDB"
        Me.mnutpadd.Text = "mnutpadd"
        '
        'mnutpedit
        '
        Me.mnutpedit.Image = CType(resources.GetObject("mnutpedit.Image"), System.Drawing.Image)
        Me.mnutpedit.Name = "mnutpedit"
        Me.mnutpedit.Size = New System.Drawing.Size(170, 22)
        Me.mnutpedit.Tag = "NeedDB"
        Me.mnutpedit.Text = "mnutpedit"
        '
        'mnutpdocuments
        '
        Me.mnutpdocuments.Image = CType(resources.GetObject("mnutpdocuments.Image"), System.Drawing.Image)
        Me.mnutpdocuments.Name = "mnutpdocuments"
        Me.mnutpdocuments.Size = New System.Drawing.Size(170, 22)
        Me.mnutpdocuments.Tag = "NeedDB"
        Me.mnutpdocuments.Text = "mnutpdocuments"
        '
        'PalettToolStripMenuItem
        '
        Me.PalettToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnultadd, Me.mnultedit, Me.mnultdocuments})
        Me.PalettToolStripMenuItem.Image = CType(resources.GetObject("PalettToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PalettToolStripMenuItem.Name = "PalettToolStripMenuItem"
        Me.PalettToolStripMenuItem.Size = New System.Drawing.Size(90, 20)
        Me.PalettToolStripMenuItem.Tag = "NeedDB"
        Me.PalettToolStripMenuItem.Text = "mnupalett"
        '
        'mnultadd
        '
        Me.mnultadd.Image = CType(resources.GetObject("mnultadd.Image"), System.Drawing.Image)
        Me.mnultadd.Name = "mnultadd"
        Me.mnultadd.Size = New System.Drawing.Size(166, 22)
        Me.mnultadd.Tag = "NeedDB"
        Me.mnultadd.Text = "mnultadd"
        '
        'mnultedit
        '
        Me.mnultedit.Image = CType(resources.GetObject("mnultedit.Image"), System.Drawing.Image)
        Me.mnultedit.Name = "mnultedit"
        Me.mnultedit.Size = New System.Drawing.Size(166, 22)
        Me.mnultedit.Tag = "NeedDB"
        Me.mnultedit.Text = "mnultedit"
        '
        'mnultdocuments
        '
        Me.mnultdocuments.Image = CType(resources.GetObject("mnultdocuments.Image"), System.Drawing.Image)
        Me.mnultdocuments.Name = "mnultdocuments"
        Me.mnultdocuments.Size = New System.Drawing.Size(166, 22)
        Me.mnultdocuments.Tag = "NeedDB"
        Me.mnultdocuments.Text = "mnultdocuments"
        '
        'MnubewegungenToolStripMenuItem
        '
        Me.MnubewegungenToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnubewbuchung, Me.mnubewedit, Me.mnubewdocuments, Me.mnubewvalidateadd, Me.mnubewvalidateremove})
        Me.MnubewegungenToolStripMenuItem.Image = CType(resources.GetObject("MnubewegungenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnubewegungenToolStripMenuItem.Name = "MnubewegungenToolStripMenuItem"
        Me.MnubewegungenToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.MnubewegungenToolStripMenuItem.Tag = "NeedDB"
        Me.MnubewegungenToolStripMenuItem.Text = "mnubewegungen"
        '
        'mnubewbuchung
        '
        Me.mnubewbuchung.Image = CType(resources.GetObject("mnubewbuchung.Image"), System.Drawing.Image)
        Me.mnubewbuchung.Name = "mnubewbuchung"
        Me.mnubewbuchung.Size = New System.Drawing.Size(202, 22)
        Me.mnubewbuchung.Tag = "NeedDB"
        Me.mnubewbuchung.Text = "mnubewbuchung"
        '
        'mnubewedit
        '
        Me.mnubewedit.Image = CType(resources.GetObject("mnubewedit.Image"), System.Drawing.Image)
        Me.mnubewedit.Name = "mnubewedit"
        Me.mnubewedit.Size = New System.Drawing.Size(202, 22)
        Me.mnubewedit.Tag = "NeedDB"
        Me.mnubewedit.Text = "mnubewedit"
        '
        'mnubewdocuments
        '
        Me.mnubewdocuments.Image = CType(resources.GetObject("mnubewdocuments.Image"), System.Drawing.Image)
        Me.mnubewdocuments.Name = "mnubewdocuments"
        Me.mnubewdocuments.Size = New System.Drawing.Size(202, 22)
        Me.mnubewdocuments.Tag = "NeedDB"
        Me.mnubewdocuments.Text = "mnubewdocuments"
        '
        'mnubewvalidateadd
        '
        Me.mnubewvalidateadd.Image = CType(resources.GetObject("mnubewvalidateadd.Image"), System.Drawing.Image)
        Me.mnubewvalidateadd.Name = "mnubewvalidateadd"
        Me.mnubewvalidateadd.Size = New System.Drawing.Size(202, 22)
        Me.mnubewvalidateadd.Tag = "NeedDB"
        Me.mnubewvalidateadd.Text = "mnubewvalidateadd"
        '
        'mnubewvalidateremove
        '
        Me.mnubewvalidateremove.Image = CType(resources.GetObject("mnubewvalidateremove.Image"), System.Drawing.Image)
        Me.mnubewvalidateremove.Name = "mnubewvalidateremove"
        Me.mnubewvalidateremove.Size = New System.Drawing.Size(202, 22)
        Me.mnubewvalidateremove.Tag = "NeedDB"
        Me.mnubewvalidateremove.Text = "mnubewvalidateremove"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CallanalysisToolStripMenuItem, Me.EditanalysisToolStripMenuItem, Me.CreateanalysisToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Image = CType(resources.GetObject("AnalysisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(76, 20)
        Me.AnalysisToolStripMenuItem.Text = "analysis"
        '
        'CallanalysisToolStripMenuItem
        '
        Me.CallanalysisToolStripMenuItem.Image = CType(resources.GetObject("CallanalysisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CallanalysisToolStripMenuItem.Name = "CallanalysisToolStripMenuItem"
        Me.CallanalysisToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CallanalysisToolStripMenuItem.Tag = "NeedDB"
        Me.CallanalysisToolStripMenuItem.Text = "callanalysis"
        '
        'EditanalysisToolStripMenuItem
        '
        Me.EditanalysisToolStripMenuItem.Image = CType(resources.GetObject("EditanalysisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.EditanalysisToolStripMenuItem.Name = "EditanalysisToolStripMenuItem"
        Me.EditanalysisToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.EditanalysisToolStripMenuItem.Tag = "NeedDB"
        Me.EditanalysisToolStripMenuItem.Text = "editanalysis"
        '
        'CreateanalysisToolStripMenuItem
        '
        Me.CreateanalysisToolStripMenuItem.Image = CType(resources.GetObject("CreateanalysisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CreateanalysisToolStripMenuItem.Name = "CreateanalysisToolStripMenuItem"
        Me.CreateanalysisToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.CreateanalysisToolStripMenuItem.Tag = "NeedDB"
        Me.CreateanalysisToolStripMenuItem.Text = "createanalysis"
        '
        'mnudocumentsToolStripMenuItem
        '
        Me.mnudocumentsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnuautosortToolStripMenuItem})
        Me.mnudocumentsToolStripMenuItem.Image = CType(resources.GetObject("mnudocumentsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.mnudocumentsToolStripMenuItem.Name = "mnudocumentsToolStripMenuItem"
        Me.mnudocumentsToolStripMenuItem.Size = New System.Drawing.Size(147, 20)
        Me.mnudocumentsToolStripMenuItem.Text = "mnudocumentsMain"
        '
        'MnuautosortToolStripMenuItem
        '
        Me.MnuautosortToolStripMenuItem.Image = CType(resources.GetObject("MnuautosortToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MnuautosortToolStripMenuItem.Name = "MnuautosortToolStripMenuItem"
        Me.MnuautosortToolStripMenuItem.Size = New System.Drawing.Size(143, 22)
        Me.MnuautosortToolStripMenuItem.Tag = "NeedDB"
        Me.MnuautosortToolStripMenuItem.Text = "mnuautosort"
        '
        'MnumobileToolStripMenuItem
        '
        Me.MnumobileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MnumobileimportToolStripMenuItem})
        Me.MnumobileToolStripMenuItem.Image = My.Resources.Resources.mobile_phone
        Me.MnumobileToolStripMenuItem.Name = "MnumobileToolStripMenuItem"
        Me.MnumobileToolStripMenuItem.Size = New System.Drawing.Size(97, 20)
        Me.MnumobileToolStripMenuItem.Text = "mnumobile"
        '
        'MnumobileimportToolStripMenuItem
        '
        Me.MnumobileimportToolStripMenuItem.Image = My.Resources.Resources.mobile_phone__arrow
        Me.MnumobileimportToolStripMenuItem.Name = "MnumobileimportToolStripMenuItem"
        Me.MnumobileimportToolStripMenuItem.Size = New System.Drawing.Size(172, 22)
        Me.MnumobileimportToolStripMenuItem.Text = "mnumobileimport"
        '
        'ss_palkto
        '
        Me.ss_palkto.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ss_connectioninfo, Me.ss_dbuser, Me.ss_LicenceNo, Me.ss_register, Me.ss_mobilebuchungen, Me.ss_capsLock, Me.ss_numLock})
        Me.ss_palkto.Location = New System.Drawing.Point(0, 708)
        Me.ss_palkto.Name = "ss_palkto"
        Me.ss_palkto.Size = New System.Drawing.Size(1029, 22)
        Me.ss_palkto.TabIndex = 30
        Me.ss_palkto.Text = "StatusStrip1"
        '
        'ss_connectioninfo
        '
        Me.ss_connectioninfo.AutoSize = False
        Me.ss_connectioninfo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_connectioninfo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_connectioninfo.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ss_connectioninfo.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_connectioninfo.Name = "ss_connectioninfo"
        Me.ss_connectioninfo.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_connectioninfo.Size = New System.Drawing.Size(245, 17)
        Me.ss_connectioninfo.Spring = True
        Me.ss_connectioninfo.TextImageRelation = System.Windows.Forms.TextImageRelation.Overlay
        '
        'ss_dbuser
        '
        Me.ss_dbuser.AutoSize = False
        Me.ss_dbuser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_dbuser.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_dbuser.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_dbuser.Name = "ss_dbuser"
        Me.ss_dbuser.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_dbuser.Size = New System.Drawing.Size(245, 17)
        Me.ss_dbuser.Spring = True
        '
        'ss_LicenceNo
        '
        Me.ss_LicenceNo.AutoSize = False
        Me.ss_LicenceNo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_LicenceNo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_LicenceNo.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_LicenceNo.Name = "ss_LicenceNo"
        Me.ss_LicenceNo.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_LicenceNo.Size = New System.Drawing.Size(70, 17)
        '
        'ss_register
        '
        Me.ss_register.AutoSize = False
        Me.ss_register.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_register.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_register.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_register.Name = "ss_register"
        Me.ss_register.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_register.Size = New System.Drawing.Size(245, 17)
        Me.ss_register.Spring = True
        Me.ss_register.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ss_mobilebuchungen
        '
        Me.ss_mobilebuchungen.AutoSize = False
        Me.ss_mobilebuchungen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_mobilebuchungen.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_mobilebuchungen.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_mobilebuchungen.Name = "ss_mobilebuchungen"
        Me.ss_mobilebuchungen.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_mobilebuchungen.Size = New System.Drawing.Size(25, 17)
        '
        'ss_capsLock
        '
        Me.ss_capsLock.AutoSize = False
        Me.ss_capsLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_capsLock.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_capsLock.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_capsLock.Name = "ss_capsLock"
        Me.ss_capsLock.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_capsLock.Padding = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.ss_capsLock.Size = New System.Drawing.Size(70, 17)
        '
        'ss_numLock
        '
        Me.ss_numLock.AutoSize = False
        Me.ss_numLock.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ss_numLock.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ss_numLock.Margin = New System.Windows.Forms.Padding(6, 3, 0, 2)
        Me.ss_numLock.Name = "ss_numLock"
        Me.ss_numLock.Overflow = System.Windows.Forms.ToolStripItemOverflow.Never
        Me.ss_numLock.Padding = New System.Windows.Forms.Padding(0, 0, 20, 0)
        Me.ss_numLock.Size = New System.Drawing.Size(70, 17)
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 24)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel1.Controls.Add(Me.SplitContainer6)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer2.Panel1MinSize = 295
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer1)
        Me.SplitContainer2.Size = New System.Drawing.Size(1029, 684)
        Me.SplitContainer2.SplitterDistance = 295
        Me.SplitContainer2.SplitterWidth = 5
        Me.SplitContainer2.TabIndex = 32
        Me.SplitContainer2.TabStop = False
        '
        'SplitContainer6
        '
        Me.SplitContainer6.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer6.IsSplitterFixed = True
        Me.SplitContainer6.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer6.Name = "SplitContainer6"
        Me.SplitContainer6.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.Controls.Add(Me.SplitContainer7)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.btntransact)
        Me.SplitContainer6.Size = New System.Drawing.Size(285, 674)
        Me.SplitContainer6.SplitterDistance = 622
        Me.SplitContainer6.TabIndex = 26
        Me.SplitContainer6.TabStop = False
        '
        'SplitContainer7
        '
        Me.SplitContainer7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.SplitContainer7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer7.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer7.Name = "SplitContainer7"
        Me.SplitContainer7.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer7.Panel1
        '
        Me.SplitContainer7.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer7.Panel1.Controls.Add(Me.gb_tauschpartner)
        Me.SplitContainer7.Panel1.Padding = New System.Windows.Forms.Padding(0, 0, 0, 5)
        '
        'SplitContainer7.Panel2
        '
        Me.SplitContainer7.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer7.Panel2.Controls.Add(Me.gb_palett)
        Me.SplitContainer7.Panel2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.SplitContainer7.Size = New System.Drawing.Size(285, 622)
        Me.SplitContainer7.SplitterDistance = 367
        Me.SplitContainer7.SplitterWidth = 5
        Me.SplitContainer7.TabIndex = 0
        Me.SplitContainer7.TabStop = False
        '
        'gb_tauschpartner
        '
        Me.gb_tauschpartner.Controls.Add(Me.SplitContainer9)
        Me.gb_tauschpartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_tauschpartner.Location = New System.Drawing.Point(0, 0)
        Me.gb_tauschpartner.Name = "gb_tauschpartner"
        Me.gb_tauschpartner.Size = New System.Drawing.Size(285, 362)
        Me.gb_tauschpartner.TabIndex = 25
        Me.gb_tauschpartner.TabStop = False
        Me.gb_tauschpartner.Text = "gb_tauschpartner"
        '
        'SplitContainer9
        '
        Me.SplitContainer9.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer9.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer9.IsSplitterFixed = True
        Me.SplitContainer9.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer9.Name = "SplitContainer9"
        Me.SplitContainer9.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer9.Panel1
        '
        Me.SplitContainer9.Panel1.Controls.Add(Me.lbl_groupTP)
        Me.SplitContainer9.Panel1.Controls.Add(Me.cb_groupTP)
        Me.SplitContainer9.Panel1.Controls.Add(Me.btnmakestandardmain)
        Me.SplitContainer9.Panel1.Controls.Add(Me.btnerasemain)
        Me.SplitContainer9.Panel1.Controls.Add(Me.lbl_filterTP)
        Me.SplitContainer9.Panel1.Controls.Add(Me.tbFilterTP)
        Me.SplitContainer9.Panel1.Controls.Add(Me.btnTauschpartnerNew)
        Me.SplitContainer9.Panel1.Controls.Add(Me.btnTauschpartnerEdit)
        Me.SplitContainer9.Panel1.Controls.Add(Me.btnmakemain)
        Me.SplitContainer9.Panel1.Controls.Add(Me.cb_tpsaldofilter)
        Me.SplitContainer9.Panel1.Controls.Add(Me.cb_tpstatus)
        '
        'SplitContainer9.Panel2
        '
        Me.SplitContainer9.Panel2.Controls.Add(Me.grdTauschpartner)
        Me.SplitContainer9.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer9.Size = New System.Drawing.Size(279, 343)
        Me.SplitContainer9.SplitterDistance = 120
        Me.SplitContainer9.TabIndex = 31
        Me.SplitContainer9.TabStop = False
        '
        'lbl_groupTP
        '
        Me.lbl_groupTP.Location = New System.Drawing.Point(8, 99)
        Me.lbl_groupTP.Name = "lbl_groupTP"
        Me.lbl_groupTP.Size = New System.Drawing.Size(70, 17)
        Me.lbl_groupTP.TabIndex = 39
        Me.lbl_groupTP.Text = "lbl_groupTP"
        '
        'cb_groupTP
        '
        Me.cb_groupTP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_groupTP.FormattingEnabled = True
        Me.cb_groupTP.Location = New System.Drawing.Point(84, 96)
        Me.cb_groupTP.Name = "cb_groupTP"
        Me.cb_groupTP.Size = New System.Drawing.Size(190, 21)
        Me.cb_groupTP.TabIndex = 38
        '
        'btnmakestandardmain
        '
        Me.btnmakestandardmain.Image = CType(resources.GetObject("btnmakestandardmain.Image"), System.Drawing.Image)
        Me.btnmakestandardmain.Location = New System.Drawing.Point(40, 3)
        Me.btnmakestandardmain.Name = "btnmakestandardmain"
        Me.btnmakestandardmain.Size = New System.Drawing.Size(29, 29)
        Me.btnmakestandardmain.TabIndex = 37
        Me.btnmakestandardmain.UseVisualStyleBackColor = True
        '
        'btnerasemain
        '
        Me.btnerasemain.Image = CType(resources.GetObject("btnerasemain.Image"), System.Drawing.Image)
        Me.btnerasemain.Location = New System.Drawing.Point(5, 3)
        Me.btnerasemain.Name = "btnerasemain"
        Me.btnerasemain.Size = New System.Drawing.Size(29, 29)
        Me.btnerasemain.TabIndex = 36
        Me.btnerasemain.UseVisualStyleBackColor = True
        '
        'lbl_filterTP
        '
        Me.lbl_filterTP.Location = New System.Drawing.Point(8, 76)
        Me.lbl_filterTP.Name = "lbl_filterTP"
        Me.lbl_filterTP.Size = New System.Drawing.Size(70, 17)
        Me.lbl_filterTP.TabIndex = 34
        Me.lbl_filterTP.Text = "lbl_filterTP"
        '
        'tbFilterTP
        '
        Me.tbFilterTP.Location = New System.Drawing.Point(84, 73)
        Me.tbFilterTP.Name = "tbFilterTP"
        Me.tbFilterTP.Size = New System.Drawing.Size(190, 20)
        Me.tbFilterTP.TabIndex = 33
        '
        'btnTauschpartnerNew
        '
        Me.btnTauschpartnerNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTauschpartnerNew.Image = CType(resources.GetObject("btnTauschpartnerNew.Image"), System.Drawing.Image)
        Me.btnTauschpartnerNew.Location = New System.Drawing.Point(128, 38)
        Me.btnTauschpartnerNew.Name = "btnTauschpartnerNew"
        Me.btnTauschpartnerNew.Size = New System.Drawing.Size(70, 29)
        Me.btnTauschpartnerNew.TabIndex = 32
        Me.btnTauschpartnerNew.UseVisualStyleBackColor = True
        '
        'btnTauschpartnerEdit
        '
        Me.btnTauschpartnerEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTauschpartnerEdit.Image = CType(resources.GetObject("btnTauschpartnerEdit.Image"), System.Drawing.Image)
        Me.btnTauschpartnerEdit.Location = New System.Drawing.Point(204, 38)
        Me.btnTauschpartnerEdit.Name = "btnTauschpartnerEdit"
        Me.btnTauschpartnerEdit.Size = New System.Drawing.Size(70, 29)
        Me.btnTauschpartnerEdit.TabIndex = 31
        Me.btnTauschpartnerEdit.UseVisualStyleBackColor = True
        '
        'btnmakemain
        '
        Me.btnmakemain.Image = CType(resources.GetObject("btnmakemain.Image"), System.Drawing.Image)
        Me.btnmakemain.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnmakemain.Location = New System.Drawing.Point(75, 3)
        Me.btnmakemain.Name = "btnmakemain"
        Me.btnmakemain.Size = New System.Drawing.Size(199, 29)
        Me.btnmakemain.TabIndex = 21
        Me.btnmakemain.UseVisualStyleBackColor = True
        '
        'cb_tpsaldofilter
        '
        Me.cb_tpsaldofilter.AutoSize = True
        Me.cb_tpsaldofilter.Checked = True
        Me.cb_tpsaldofilter.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.cb_tpsaldofilter.Location = New System.Drawing.Point(11, 56)
        Me.cb_tpsaldofilter.Name = "cb_tpsaldofilter"
        Me.cb_tpsaldofilter.Size = New System.Drawing.Size(97, 17)
        Me.cb_tpsaldofilter.TabIndex = 40
        Me.cb_tpsaldofilter.Text = "cb_tpsaldofilter"
        Me.cb_tpsaldofilter.ThreeState = True
        Me.cb_tpsaldofilter.UseVisualStyleBackColor = True
        '
        'cb_tpstatus
        '
        Me.cb_tpstatus.AutoSize = True
        Me.cb_tpstatus.Checked = True
        Me.cb_tpstatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_tpstatus.Location = New System.Drawing.Point(11, 38)
        Me.cb_tpstatus.Name = "cb_tpstatus"
        Me.cb_tpstatus.Size = New System.Drawing.Size(81, 17)
        Me.cb_tpstatus.TabIndex = 35
        Me.cb_tpstatus.Text = "cb_tpstatus"
        Me.cb_tpstatus.ThreeState = True
        Me.cb_tpstatus.UseVisualStyleBackColor = True
        '
        'grdTauschpartner
        '
        Me.grdTauschpartner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTauschpartner.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.grdTauschpartner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdTauschpartner.DefaultCellStyle = DataGridViewCellStyle2
        Me.grdTauschpartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTauschpartner.Location = New System.Drawing.Point(5, 5)
        Me.grdTauschpartner.Name = "grdTauschpartner"
        Me.grdTauschpartner.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdTauschpartner.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.grdTauschpartner.Size = New System.Drawing.Size(269, 209)
        Me.grdTauschpartner.TabIndex = 22
        '
        'gb_palett
        '
        Me.gb_palett.Controls.Add(Me.SplitContainer8)
        Me.gb_palett.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_palett.Location = New System.Drawing.Point(0, 5)
        Me.gb_palett.Name = "gb_palett"
        Me.gb_palett.Size = New System.Drawing.Size(285, 245)
        Me.gb_palett.TabIndex = 26
        Me.gb_palett.TabStop = False
        Me.gb_palett.Text = "gb_palett"
        '
        'SplitContainer8
        '
        Me.SplitContainer8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer8.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer8.IsSplitterFixed = True
        Me.SplitContainer8.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer8.Name = "SplitContainer8"
        Me.SplitContainer8.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer8.Panel1
        '
        Me.SplitContainer8.Panel1.Controls.Add(Me.lbl_groupLT)
        Me.SplitContainer8.Panel1.Controls.Add(Me.cb_groupLT)
        Me.SplitContainer8.Panel1.Controls.Add(Me.cb_ltstatus)
        Me.SplitContainer8.Panel1.Controls.Add(Me.lbl_filterLT)
        Me.SplitContainer8.Panel1.Controls.Add(Me.tbFilterLT)
        Me.SplitContainer8.Panel1.Controls.Add(Me.btnLadungstraegerNew)
        Me.SplitContainer8.Panel1.Controls.Add(Me.btnLadungstraegerEdit)
        '
        'SplitContainer8.Panel2
        '
        Me.SplitContainer8.Panel2.Controls.Add(Me.grdLadungstraeger)
        Me.SplitContainer8.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer8.Size = New System.Drawing.Size(279, 226)
        Me.SplitContainer8.SplitterDistance = 85
        Me.SplitContainer8.TabIndex = 32
        Me.SplitContainer8.TabStop = False
        '
        'lbl_groupLT
        '
        Me.lbl_groupLT.Location = New System.Drawing.Point(8, 64)
        Me.lbl_groupLT.Name = "lbl_groupLT"
        Me.lbl_groupLT.Size = New System.Drawing.Size(70, 17)
        Me.lbl_groupLT.TabIndex = 40
        Me.lbl_groupLT.Text = "lbl_groupLT"
        '
        'cb_groupLT
        '
        Me.cb_groupLT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_groupLT.FormattingEnabled = True
        Me.cb_groupLT.Location = New System.Drawing.Point(84, 61)
        Me.cb_groupLT.Name = "cb_groupLT"
        Me.cb_groupLT.Size = New System.Drawing.Size(190, 21)
        Me.cb_groupLT.TabIndex = 39
        '
        'cb_ltstatus
        '
        Me.cb_ltstatus.AutoSize = True
        Me.cb_ltstatus.Checked = True
        Me.cb_ltstatus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.cb_ltstatus.Location = New System.Drawing.Point(11, 10)
        Me.cb_ltstatus.Name = "cb_ltstatus"
        Me.cb_ltstatus.Size = New System.Drawing.Size(77, 17)
        Me.cb_ltstatus.TabIndex = 36
        Me.cb_ltstatus.Text = "cb_ltstatus"
        Me.cb_ltstatus.ThreeState = True
        Me.cb_ltstatus.UseVisualStyleBackColor = True
        '
        'lbl_filterLT
        '
        Me.lbl_filterLT.Location = New System.Drawing.Point(8, 41)
        Me.lbl_filterLT.Name = "lbl_filterLT"
        Me.lbl_filterLT.Size = New System.Drawing.Size(70, 17)
        Me.lbl_filterLT.TabIndex = 35
        Me.lbl_filterLT.Text = "lbl_filterLT"
        '
        'tbFilterLT
        '
        Me.tbFilterLT.Location = New System.Drawing.Point(84, 38)
        Me.tbFilterLT.Name = "tbFilterLT"
        Me.tbFilterLT.Size = New System.Drawing.Size(190, 20)
        Me.tbFilterLT.TabIndex = 34
        '
        'btnLadungstraegerNew
        '
        Me.btnLadungstraegerNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLadungstraegerNew.Image = CType(resources.GetObject("btnLadungstraegerNew.Image"), System.Drawing.Image)
        Me.btnLadungstraegerNew.Location = New System.Drawing.Point(128, 3)
        Me.btnLadungstraegerNew.Name = "btnLadungstraegerNew"
        Me.btnLadungstraegerNew.Size = New System.Drawing.Size(70, 29)
        Me.btnLadungstraegerNew.TabIndex = 33
        Me.btnLadungstraegerNew.UseVisualStyleBackColor = True
        '
        'btnLadungstraegerEdit
        '
        Me.btnLadungstraegerEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLadungstraegerEdit.Image = CType(resources.GetObject("btnLadungstraegerEdit.Image"), System.Drawing.Image)
        Me.btnLadungstraegerEdit.Location = New System.Drawing.Point(204, 3)
        Me.btnLadungstraegerEdit.Name = "btnLadungstraegerEdit"
        Me.btnLadungstraegerEdit.Size = New System.Drawing.Size(70, 29)
        Me.btnLadungstraegerEdit.TabIndex = 32
        Me.btnLadungstraegerEdit.UseVisualStyleBackColor = True
        '
        'grdLadungstraeger
        '
        Me.grdLadungstraeger.AllowUserToAddRows = False
        Me.grdLadungstraeger.AllowUserToDeleteRows = False
        Me.grdLadungstraeger.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLadungstraeger.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdLadungstraeger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdLadungstraeger.DefaultCellStyle = DataGridViewCellStyle5
        Me.grdLadungstraeger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdLadungstraeger.Location = New System.Drawing.Point(5, 5)
        Me.grdLadungstraeger.Name = "grdLadungstraeger"
        Me.grdLadungstraeger.ReadOnly = True
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdLadungstraeger.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdLadungstraeger.Size = New System.Drawing.Size(269, 127)
        Me.grdLadungstraeger.TabIndex = 22
        '
        'btntransact
        '
        Me.btntransact.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btntransact.Image = CType(resources.GetObject("btntransact.Image"), System.Drawing.Image)
        Me.btntransact.Location = New System.Drawing.Point(0, 0)
        Me.btntransact.Name = "btntransact"
        Me.btntransact.Size = New System.Drawing.Size(285, 48)
        Me.btntransact.TabIndex = 24
        Me.btntransact.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer3)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel1MinSize = 250
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.gb_kontosums)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel2MinSize = 100
        Me.SplitContainer1.Size = New System.Drawing.Size(729, 684)
        Me.SplitContainer1.SplitterDistance = 418
        Me.SplitContainer1.SplitterWidth = 5
        Me.SplitContainer1.TabIndex = 33
        Me.SplitContainer1.TabStop = False
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.SplitContainer13)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.gb_konto)
        Me.SplitContainer3.Size = New System.Drawing.Size(719, 408)
        Me.SplitContainer3.SplitterDistance = 77
        Me.SplitContainer3.TabIndex = 34
        Me.SplitContainer3.TabStop = False
        '
        'SplitContainer13
        '
        Me.SplitContainer13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer13.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer13.IsSplitterFixed = True
        Me.SplitContainer13.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer13.Name = "SplitContainer13"
        '
        'SplitContainer13.Panel1
        '
        Me.SplitContainer13.Panel1.Controls.Add(Me.gb_Anzeigezeitraum)
        '
        'SplitContainer13.Panel2
        '
        Me.SplitContainer13.Panel2.Controls.Add(Me.gb_KontoFilter)
        Me.SplitContainer13.Size = New System.Drawing.Size(719, 77)
        Me.SplitContainer13.SplitterDistance = 189
        Me.SplitContainer13.TabIndex = 0
        Me.SplitContainer13.TabStop = False
        '
        'gb_Anzeigezeitraum
        '
        Me.gb_Anzeigezeitraum.Controls.Add(Me.cb_abdatum)
        Me.gb_Anzeigezeitraum.Controls.Add(Me.cb_bisdatum)
        Me.gb_Anzeigezeitraum.Controls.Add(Me.dtpbisdatum)
        Me.gb_Anzeigezeitraum.Controls.Add(Me.dtpabdatum)
        Me.gb_Anzeigezeitraum.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_Anzeigezeitraum.Location = New System.Drawing.Point(0, 0)
        Me.gb_Anzeigezeitraum.Name = "gb_Anzeigezeitraum"
        Me.gb_Anzeigezeitraum.Size = New System.Drawing.Size(189, 77)
        Me.gb_Anzeigezeitraum.TabIndex = 105
        Me.gb_Anzeigezeitraum.TabStop = False
        Me.gb_Anzeigezeitraum.Text = "gb_Anzeigezeitraum"
        '
        'cb_abdatum
        '
        Me.cb_abdatum.Location = New System.Drawing.Point(10, 19)
        Me.cb_abdatum.Name = "cb_abdatum"
        Me.cb_abdatum.Size = New System.Drawing.Size(80, 17)
        Me.cb_abdatum.TabIndex = 1
        Me.cb_abdatum.Text = "cb_abdatum"
        Me.cb_abdatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cb_abdatum.UseVisualStyleBackColor = True
        '
        'cb_bisdatum
        '
        Me.cb_bisdatum.Location = New System.Drawing.Point(10, 47)
        Me.cb_bisdatum.Name = "cb_bisdatum"
        Me.cb_bisdatum.Size = New System.Drawing.Size(80, 17)
        Me.cb_bisdatum.TabIndex = 3
        Me.cb_bisdatum.Text = "cb_bisdatum"
        Me.cb_bisdatum.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cb_bisdatum.UseVisualStyleBackColor = True
        '
        'dtpbisdatum
        '
        Me.dtpbisdatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpbisdatum.Location = New System.Drawing.Point(96, 47)
        Me.dtpbisdatum.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpbisdatum.Name = "dtpbisdatum"
        Me.dtpbisdatum.Size = New System.Drawing.Size(83, 20)
        Me.dtpbisdatum.TabIndex = 4
        '
        'dtpabdatum
        '
        Me.dtpabdatum.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpabdatum.Location = New System.Drawing.Point(96, 19)
        Me.dtpabdatum.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpabdatum.Name = "dtpabdatum"
        Me.dtpabdatum.Size = New System.Drawing.Size(83, 20)
        Me.dtpabdatum.TabIndex = 2
        '
        'gb_KontoFilter
        '
        Me.gb_KontoFilter.Controls.Add(Me.SplitContainer14)
        Me.gb_KontoFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_KontoFilter.Location = New System.Drawing.Point(0, 0)
        Me.gb_KontoFilter.Name = "gb_KontoFilter"
        Me.gb_KontoFilter.Size = New System.Drawing.Size(526, 77)
        Me.gb_KontoFilter.TabIndex = 0
        Me.gb_KontoFilter.TabStop = False
        Me.gb_KontoFilter.Text = "gb_KontoFilter"
        '
        'SplitContainer14
        '
        Me.SplitContainer14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer14.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer14.IsSplitterFixed = True
        Me.SplitContainer14.Location = New System.Drawing.Point(3, 16)
        Me.SplitContainer14.Name = "SplitContainer14"
        '
        'SplitContainer14.Panel1
        '
        Me.SplitContainer14.Panel1.Controls.Add(Me.cbfilterstate)
        Me.SplitContainer14.Panel1.Controls.Add(Me.btneraseKontofilter)
        '
        'SplitContainer14.Panel2
        '
        Me.SplitContainer14.Panel2.Controls.Add(Me.FLPFilter)
        Me.SplitContainer14.Size = New System.Drawing.Size(520, 58)
        Me.SplitContainer14.SplitterDistance = 29
        Me.SplitContainer14.TabIndex = 0
        Me.SplitContainer14.TabStop = False
        '
        'cbfilterstate
        '
        Me.cbfilterstate.Appearance = System.Windows.Forms.Appearance.Button
        Me.cbfilterstate.Image = CType(resources.GetObject("cbfilterstate.Image"), System.Drawing.Image)
        Me.cbfilterstate.Location = New System.Drawing.Point(0, 0)
        Me.cbfilterstate.Name = "cbfilterstate"
        Me.cbfilterstate.Size = New System.Drawing.Size(29, 29)
        Me.cbfilterstate.TabIndex = 39
        Me.cbfilterstate.UseVisualStyleBackColor = True
        '
        'btneraseKontofilter
        '
        Me.btneraseKontofilter.Image = CType(resources.GetObject("btneraseKontofilter.Image"), System.Drawing.Image)
        Me.btneraseKontofilter.Location = New System.Drawing.Point(0, 29)
        Me.btneraseKontofilter.Name = "btneraseKontofilter"
        Me.btneraseKontofilter.Size = New System.Drawing.Size(29, 29)
        Me.btneraseKontofilter.TabIndex = 38
        Me.btneraseKontofilter.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btneraseKontofilter.UseVisualStyleBackColor = True
        '
        'FLPFilter
        '
        Me.FLPFilter.AutoScroll = True
        Me.FLPFilter.Controls.Add(Me.lbl_buchungnr)
        Me.FLPFilter.Controls.Add(Me.tb_buchungnr)
        Me.FLPFilter.Controls.Add(Me.lbl_belegnr)
        Me.FLPFilter.Controls.Add(Me.tb_belegnr)
        Me.FLPFilter.Controls.Add(Me.lbl_comment)
        Me.FLPFilter.Controls.Add(Me.tb_comment)
        Me.FLPFilter.Controls.Add(Me.lbl_text)
        Me.FLPFilter.Controls.Add(Me.tb_text)
        Me.FLPFilter.Controls.Add(Me.lbluserfield1)
        Me.FLPFilter.Controls.Add(Me.cb_userfield1)
        Me.FLPFilter.Controls.Add(Me.lbluserfield2)
        Me.FLPFilter.Controls.Add(Me.cb_userfield2)
        Me.FLPFilter.Controls.Add(Me.lbluserfield3)
        Me.FLPFilter.Controls.Add(Me.cb_userfield3)
        Me.FLPFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FLPFilter.Location = New System.Drawing.Point(0, 0)
        Me.FLPFilter.Name = "FLPFilter"
        Me.FLPFilter.Size = New System.Drawing.Size(487, 58)
        Me.FLPFilter.TabIndex = 2
        '
        'lbl_buchungnr
        '
        Me.lbl_buchungnr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_buchungnr.AutoEllipsis = True
        Me.lbl_buchungnr.Location = New System.Drawing.Point(3, 3)
        Me.lbl_buchungnr.Name = "lbl_buchungnr"
        Me.lbl_buchungnr.Size = New System.Drawing.Size(72, 20)
        Me.lbl_buchungnr.TabIndex = 135
        Me.lbl_buchungnr.Text = "lbl_buchungnr"
        Me.lbl_buchungnr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_buchungnr
        '
        Me.tb_buchungnr.Location = New System.Drawing.Point(81, 3)
        Me.tb_buchungnr.Name = "tb_buchungnr"
        Me.tb_buchungnr.Size = New System.Drawing.Size(72, 20)
        Me.tb_buchungnr.TabIndex = 136
        '
        'lbl_belegnr
        '
        Me.lbl_belegnr.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_belegnr.AutoEllipsis = True
        Me.lbl_belegnr.Location = New System.Drawing.Point(159, 3)
        Me.lbl_belegnr.Name = "lbl_belegnr"
        Me.lbl_belegnr.Size = New System.Drawing.Size(72, 20)
        Me.lbl_belegnr.TabIndex = 123
        Me.lbl_belegnr.Text = "lbl_belegnr"
        Me.lbl_belegnr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_belegnr
        '
        Me.tb_belegnr.Location = New System.Drawing.Point(237, 3)
        Me.tb_belegnr.Name = "tb_belegnr"
        Me.tb_belegnr.Size = New System.Drawing.Size(72, 20)
        Me.tb_belegnr.TabIndex = 129
        '
        'lbl_comment
        '
        Me.lbl_comment.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_comment.AutoEllipsis = True
        Me.lbl_comment.Location = New System.Drawing.Point(315, 3)
        Me.lbl_comment.Name = "lbl_comment"
        Me.lbl_comment.Size = New System.Drawing.Size(72, 20)
        Me.lbl_comment.TabIndex = 124
        Me.lbl_comment.Text = "lbl_comment"
        Me.lbl_comment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_comment
        '
        Me.tb_comment.Location = New System.Drawing.Point(393, 3)
        Me.tb_comment.Name = "tb_comment"
        Me.tb_comment.Size = New System.Drawing.Size(72, 20)
        Me.tb_comment.TabIndex = 130
        '
        'lbl_text
        '
        Me.lbl_text.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbl_text.AutoEllipsis = True
        Me.lbl_text.Location = New System.Drawing.Point(3, 29)
        Me.lbl_text.Name = "lbl_text"
        Me.lbl_text.Size = New System.Drawing.Size(72, 20)
        Me.lbl_text.TabIndex = 125
        Me.lbl_text.Text = "lbl_text"
        Me.lbl_text.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tb_text
        '
        Me.tb_text.Location = New System.Drawing.Point(81, 29)
        Me.tb_text.Name = "tb_text"
        Me.tb_text.Size = New System.Drawing.Size(72, 20)
        Me.tb_text.TabIndex = 131
        '
        'lbluserfield1
        '
        Me.lbluserfield1.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbluserfield1.AutoEllipsis = True
        Me.lbluserfield1.Location = New System.Drawing.Point(159, 29)
        Me.lbluserfield1.Name = "lbluserfield1"
        Me.lbluserfield1.Size = New System.Drawing.Size(72, 20)
        Me.lbluserfield1.TabIndex = 126
        Me.lbluserfield1.Text = "lbluserfield1"
        Me.lbluserfield1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_userfield1
        '
        Me.cb_userfield1.FormattingEnabled = True
        Me.cb_userfield1.Location = New System.Drawing.Point(237, 29)
        Me.cb_userfield1.Name = "cb_userfield1"
        Me.cb_userfield1.Size = New System.Drawing.Size(72, 21)
        Me.cb_userfield1.TabIndex = 137
        '
        'lbluserfield2
        '
        Me.lbluserfield2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbluserfield2.AutoEllipsis = True
        Me.lbluserfield2.Location = New System.Drawing.Point(315, 29)
        Me.lbluserfield2.Name = "lbluserfield2"
        Me.lbluserfield2.Size = New System.Drawing.Size(72, 20)
        Me.lbluserfield2.TabIndex = 127
        Me.lbluserfield2.Text = "lbluserfield2"
        Me.lbluserfield2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_userfield2
        '
        Me.cb_userfield2.FormattingEnabled = True
        Me.cb_userfield2.Location = New System.Drawing.Point(393, 29)
        Me.cb_userfield2.Name = "cb_userfield2"
        Me.cb_userfield2.Size = New System.Drawing.Size(72, 21)
        Me.cb_userfield2.TabIndex = 138
        '
        'lbluserfield3
        '
        Me.lbluserfield3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbluserfield3.AutoEllipsis = True
        Me.lbluserfield3.Location = New System.Drawing.Point(3, 56)
        Me.lbluserfield3.Name = "lbluserfield3"
        Me.lbluserfield3.Size = New System.Drawing.Size(72, 20)
        Me.lbluserfield3.TabIndex = 128
        Me.lbluserfield3.Text = "lbluserfield3"
        Me.lbluserfield3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cb_userfield3
        '
        Me.cb_userfield3.FormattingEnabled = True
        Me.cb_userfield3.Location = New System.Drawing.Point(81, 56)
        Me.cb_userfield3.Name = "cb_userfield3"
        Me.cb_userfield3.Size = New System.Drawing.Size(72, 21)
        Me.cb_userfield3.TabIndex = 139
        '
        'gb_konto
        '
        Me.gb_konto.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.gb_konto.Controls.Add(Me.SplitContainer4)
        Me.gb_konto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_konto.Location = New System.Drawing.Point(0, 0)
        Me.gb_konto.Name = "gb_konto"
        Me.gb_konto.Padding = New System.Windows.Forms.Padding(8)
        Me.gb_konto.Size = New System.Drawing.Size(719, 327)
        Me.gb_konto.TabIndex = 31
        Me.gb_konto.TabStop = False
        Me.gb_konto.Text = "gb_konto"
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.Location = New System.Drawing.Point(8, 21)
        Me.SplitContainer4.Name = "SplitContainer4"
        Me.SplitContainer4.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.lblKontoInfo)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.grdKonto)
        Me.SplitContainer4.Size = New System.Drawing.Size(703, 298)
        Me.SplitContainer4.SplitterDistance = 25
        Me.SplitContainer4.TabIndex = 16
        Me.SplitContainer4.TabStop = False
        '
        'lblKontoInfo
        '
        Me.lblKontoInfo.AutoEllipsis = True
        Me.lblKontoInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKontoInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblKontoInfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKontoInfo.Location = New System.Drawing.Point(0, 0)
        Me.lblKontoInfo.Name = "lblKontoInfo"
        Me.lblKontoInfo.Size = New System.Drawing.Size(703, 25)
        Me.lblKontoInfo.TabIndex = 19
        Me.lblKontoInfo.Text = "lblKontoInfo"
        Me.lblKontoInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grdKonto
        '
        Me.grdKonto.AllowUserToAddRows = False
        Me.grdKonto.AllowUserToDeleteRows = False
        Me.grdKonto.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKonto.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdKonto.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdKonto.DefaultCellStyle = DataGridViewCellStyle8
        Me.grdKonto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdKonto.Location = New System.Drawing.Point(0, 0)
        Me.grdKonto.Name = "grdKonto"
        Me.grdKonto.ReadOnly = True
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKonto.RowHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdKonto.Size = New System.Drawing.Size(703, 269)
        Me.grdKonto.TabIndex = 39
        '
        'gb_kontosums
        '
        Me.gb_kontosums.Controls.Add(Me.tabSumgrids)
        Me.gb_kontosums.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_kontosums.Location = New System.Drawing.Point(5, 5)
        Me.gb_kontosums.Name = "gb_kontosums"
        Me.gb_kontosums.Padding = New System.Windows.Forms.Padding(8)
        Me.gb_kontosums.Size = New System.Drawing.Size(719, 251)
        Me.gb_kontosums.TabIndex = 30
        Me.gb_kontosums.TabStop = False
        Me.gb_kontosums.Text = "gb_kontosums"
        '
        'tabSumgrids
        '
        Me.tabSumgrids.Controls.Add(Me.Summe)
        Me.tabSumgrids.Controls.Add(Me.Summebefore)
        Me.tabSumgrids.Controls.Add(Me.Summebetween)
        Me.tabSumgrids.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSumgrids.Location = New System.Drawing.Point(8, 21)
        Me.tabSumgrids.Name = "tabSumgrids"
        Me.tabSumgrids.SelectedIndex = 0
        Me.tabSumgrids.Size = New System.Drawing.Size(703, 222)
        Me.tabSumgrids.TabIndex = 0
        '
        'Summe
        '
        Me.Summe.BackColor = System.Drawing.SystemColors.Control
        Me.Summe.Controls.Add(Me.grdKontoSumme)
        Me.Summe.Location = New System.Drawing.Point(4, 22)
        Me.Summe.Name = "Summe"
        Me.Summe.Padding = New System.Windows.Forms.Padding(3)
        Me.Summe.Size = New System.Drawing.Size(695, 196)
        Me.Summe.TabIndex = 0
        '
        'grdKontoSumme
        '
        Me.grdKontoSumme.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKontoSumme.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.grdKontoSumme.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdKontoSumme.DefaultCellStyle = DataGridViewCellStyle11
        Me.grdKontoSumme.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdKontoSumme.Location = New System.Drawing.Point(3, 3)
        Me.grdKontoSumme.Name = "grdKontoSumme"
        Me.grdKontoSumme.ReadOnly = True
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdKontoSumme.RowHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdKontoSumme.Size = New System.Drawing.Size(689, 190)
        Me.grdKontoSumme.TabIndex = 36
        '
        'Summebefore
        '
        Me.Summebefore.BackColor = System.Drawing.SystemColors.Control
        Me.Summebefore.Controls.Add(Me.grdKontosummebefore)
        Me.Summebefore.Location = New System.Drawing.Point(4, 22)
        Me.Summebefore.Name = "Summebefore"
        Me.Summebefore.Padding = New System.Windows.Forms.Padding(3)
        Me.Summebefore.Size = New System.Drawing.Size(695, 196)
        Me.Summebefore.TabIndex = 1
        '
        'grdKontosummebefore
        '
        Me.grdKontosummebefore.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdKontosummebefore.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdKontosummebefore.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdKontosummebefore.Location = New System.Drawing.Point(3, 3)
        Me.grdKontosummebefore.Name = "grdKontosummebefore"
        Me.grdKontosummebefore.ReadOnly = True
        Me.grdKontosummebefore.Size = New System.Drawing.Size(689, 190)
        Me.grdKontosummebefore.TabIndex = 37
        '
        'Summebetween
        '
        Me.Summebetween.BackColor = System.Drawing.SystemColors.Control
        Me.Summebetween.Controls.Add(Me.grdKontosummebetween)
        Me.Summebetween.Location = New System.Drawing.Point(4, 22)
        Me.Summebetween.Name = "Summebetween"
        Me.Summebetween.Padding = New System.Windows.Forms.Padding(3)
        Me.Summebetween.Size = New System.Drawing.Size(695, 196)
        Me.Summebetween.TabIndex = 2
        '
        'grdKontosummebetween
        '
        Me.grdKontosummebetween.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.grdKontosummebetween.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdKontosummebetween.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdKontosummebetween.Location = New System.Drawing.Point(3, 3)
        Me.grdKontosummebetween.Name = "grdKontosummebetween"
        Me.grdKontosummebetween.ReadOnly = True
        Me.grdKontosummebetween.Size = New System.Drawing.Size(689, 190)
        Me.grdKontosummebetween.TabIndex = 38
        '
        'cmnu_grid
        '
        Me.cmnu_grid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnucolumns, Me.mnuresetgridstate, Me.mnusavegridstate})
        Me.cmnu_grid.Name = "cmnu_grid"
        Me.cmnu_grid.Size = New System.Drawing.Size(171, 70)
        '
        'mnucolumns
        '
        Me.mnucolumns.Image = CType(resources.GetObject("mnucolumns.Image"), System.Drawing.Image)
        Me.mnucolumns.Name = "mnucolumns"
        Me.mnucolumns.Size = New System.Drawing.Size(170, 22)
        Me.mnucolumns.Text = "mnucolumns"
        '
        'mnuresetgridstate
        '
        Me.mnuresetgridstate.Image = CType(resources.GetObject("mnuresetgridstate.Image"), System.Drawing.Image)
        Me.mnuresetgridstate.Name = "mnuresetgridstate"
        Me.mnuresetgridstate.Size = New System.Drawing.Size(170, 22)
        Me.mnuresetgridstate.Text = "mnuresetgridstate"
        '
        'mnusavegridstate
        '
        Me.mnusavegridstate.Image = CType(resources.GetObject("mnusavegridstate.Image"), System.Drawing.Image)
        Me.mnusavegridstate.Name = "mnusavegridstate"
        Me.mnusavegridstate.Size = New System.Drawing.Size(170, 22)
        Me.mnusavegridstate.Text = "mnusavegridstate"
        '
        'tmrDBcheck
        '
        Me.tmrDBcheck.Interval = 2000
        '
        'cmnu_grid2
        '
        Me.cmnu_grid2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuedit, Me.mnudocuments, Me.mnuchainadd, Me.mnuchainerase, Me.mnuvalidateadd, Me.mnuvalidateremove, Me.mnuunlock})
        Me.cmnu_grid2.Name = "cmnu_grid2"
        Me.cmnu_grid2.Size = New System.Drawing.Size(181, 158)
        '
        'mnuedit
        '
        Me.mnuedit.Image = CType(resources.GetObject("mnuedit.Image"), System.Drawing.Image)
        Me.mnuedit.Name = "mnuedit"
        Me.mnuedit.Size = New System.Drawing.Size(180, 22)
        Me.mnuedit.Text = "mnuedit"
        '
        'mnudocuments
        '
        Me.mnudocuments.Image = CType(resources.GetObject("mnudocuments.Image"), System.Drawing.Image)
        Me.mnudocuments.Name = "mnudocuments"
        Me.mnudocuments.Size = New System.Drawing.Size(180, 22)
        Me.mnudocuments.Text = "mnudocuments"
        '
        'mnuchainadd
        '
        Me.mnuchainadd.Image = CType(resources.GetObject("mnuchainadd.Image"), System.Drawing.Image)
        Me.mnuchainadd.Name = "mnuchainadd"
        Me.mnuchainadd.Size = New System.Drawing.Size(180, 22)
        Me.mnuchainadd.Text = "mnuchainadd"
        '
        'mnuchainerase
        '
        Me.mnuchainerase.Image = CType(resources.GetObject("mnuchainerase.Image"), System.Drawing.Image)
        Me.mnuchainerase.Name = "mnuchainerase"
        Me.mnuchainerase.Size = New System.Drawing.Size(180, 22)
        Me.mnuchainerase.Text = "mnuchainerase"
        '
        'mnuvalidateadd
        '
        Me.mnuvalidateadd.Image = CType(resources.GetObject("mnuvalidateadd.Image"), System.Drawing.Image)
        Me.mnuvalidateadd.Name = "mnuvalidateadd"
        Me.mnuvalidateadd.Size = New System.Drawing.Size(180, 22)
        Me.mnuvalidateadd.Text = "mnuvalidateadd"
        '
        'mnuvalidateremove
        '
        Me.mnuvalidateremove.Image = CType(resources.GetObject("mnuvalidateremove.Image"), System.Drawing.Image)
        Me.mnuvalidateremove.Name = "mnuvalidateremove"
        Me.mnuvalidateremove.Size = New System.Drawing.Size(180, 22)
        Me.mnuvalidateremove.Text = "mnuvalidateremove"
        '
        'mnuunlock
        '
        Me.mnuunlock.Image = CType(resources.GetObject("mnuunlock.Image"), System.Drawing.Image)
        Me.mnuunlock.Name = "mnuunlock"
        Me.mnuunlock.Size = New System.Drawing.Size(180, 22)
        Me.mnuunlock.Text = "mnuunlock"
        '
        'tmrDBstatusbar
        '
        Me.tmrDBstatusbar.Interval = 500
        '
        'tmrLicenseText
        '
        Me.tmrLicenseText.Enabled = True
        Me.tmrLicenseText.Interval = 200
        '
        'tmrSplitSave
        '
        Me.tmrSplitSave.Interval = 3000
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1029, 730)
        Me.Controls.Add(Me.SplitContainer2)
        Me.Controls.Add(Me.ss_palkto)
        Me.Controls.Add(Me.mnuMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.mnuMain
        Me.MinimumSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmMain"
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ss_palkto.ResumeLayout(False)
        Me.ss_palkto.PerformLayout()
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.SplitContainer7.Panel1.ResumeLayout(False)
        Me.SplitContainer7.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer7.ResumeLayout(False)
        Me.gb_tauschpartner.ResumeLayout(False)
        Me.SplitContainer9.Panel1.ResumeLayout(False)
        Me.SplitContainer9.Panel1.PerformLayout()
        Me.SplitContainer9.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer9.ResumeLayout(False)
        CType(Me.grdTauschpartner, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_palett.ResumeLayout(False)
        Me.SplitContainer8.Panel1.ResumeLayout(False)
        Me.SplitContainer8.Panel1.PerformLayout()
        Me.SplitContainer8.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer8.ResumeLayout(False)
        CType(Me.grdLadungstraeger, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.SplitContainer13.Panel1.ResumeLayout(False)
        Me.SplitContainer13.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer13, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer13.ResumeLayout(False)
        Me.gb_Anzeigezeitraum.ResumeLayout(False)
        Me.gb_KontoFilter.ResumeLayout(False)
        Me.SplitContainer14.Panel1.ResumeLayout(False)
        Me.SplitContainer14.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer14, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer14.ResumeLayout(False)
        Me.FLPFilter.ResumeLayout(False)
        Me.FLPFilter.PerformLayout()
        Me.gb_konto.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.grdKonto, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gb_kontosums.ResumeLayout(False)
        Me.tabSumgrids.ResumeLayout(False)
        Me.Summe.ResumeLayout(False)
        CType(Me.grdKontoSumme, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Summebefore.ResumeLayout(False)
        CType(Me.grdKontosummebefore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Summebetween.ResumeLayout(False)
        CType(Me.grdKontosummebetween, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmnu_grid.ResumeLayout(False)
        Me.cmnu_grid2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

Partial Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEinstellungenDB))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.tabSetup = New System.Windows.Forms.TabControl()
        Me._setupDatabase = New System.Windows.Forms.TabPage()
        Me.lbl_DBPort = New System.Windows.Forms.Label()
        Me.tb_DBPort = New System.Windows.Forms.TextBox()
        Me.lbl_DBIP = New System.Windows.Forms.Label()
        Me.tb_DBIP = New System.Windows.Forms.TextBox()
        Me.cb_saldocalc = New System.Windows.Forms.CheckBox()
        Me.btnresetgrids = New System.Windows.Forms.Button()
        Me.lbl_resetgrids = New System.Windows.Forms.Label()
        Me.lblDBIntervallInfo = New System.Windows.Forms.Label()
        Me.lbl_DBIntervall = New System.Windows.Forms.Label()
        Me.tbDBIntervall = New System.Windows.Forms.TrackBar()
        Me.lbl_setupDatabase = New System.Windows.Forms.Label()
        Me._setupUser = New System.Windows.Forms.TabPage()
        Me.lbllockedtp = New System.Windows.Forms.Label()
        Me.btnSelectLockedTP = New System.Windows.Forms.Button()
        Me.lbl_setupUser = New System.Windows.Forms.Label()
        Me.lbl_adminonly = New System.Windows.Forms.Label()
        Me.lbl_adminpassword = New System.Windows.Forms.Label()
        Me.tbadminpassword = New System.Windows.Forms.TextBox()
        Me.btnkilluser = New System.Windows.Forms.Button()
        Me.btnedituser = New System.Windows.Forms.Button()
        Me.tvBenutzer = New System.Windows.Forms.TreeView()
        Me.btnadduser = New System.Windows.Forms.Button()
        Me.cb_usercontrol = New System.Windows.Forms.CheckBox()
        Me._setupUserfields = New System.Windows.Forms.TabPage()
        Me.TabUserfields = New System.Windows.Forms.TabControl()
        Me._userfield1 = New System.Windows.Forms.TabPage()
        Me.rb_noautofillUserfield_1 = New System.Windows.Forms.RadioButton()
        Me.btnopenuserlistUserfield_1 = New System.Windows.Forms.Button()
        Me.cb_fillfromselectionUserfield_1 = New System.Windows.Forms.CheckBox()
        Me.rb_fillfromuserlistUserfield_1 = New System.Windows.Forms.RadioButton()
        Me.lbl_AliasUserfield_1 = New System.Windows.Forms.Label()
        Me.gbautofilltype_Userfield_1 = New System.Windows.Forms.GroupBox()
        Me.rb_fillfromtpUserfield_1 = New System.Windows.Forms.RadioButton()
        Me.rb_fillglobalUserfield_1 = New System.Windows.Forms.RadioButton()
        Me.tb_userfield1 = New System.Windows.Forms.TextBox()
        Me.cb_ActivateUserfield1 = New System.Windows.Forms.CheckBox()
        Me.rb_autofillUserfield_1 = New System.Windows.Forms.RadioButton()
        Me._userfield2 = New System.Windows.Forms.TabPage()
        Me.btnopenuserlistUserfield_2 = New System.Windows.Forms.Button()
        Me.rb_noautofillUserfield_2 = New System.Windows.Forms.RadioButton()
        Me.rb_fillfromuserlistUserfield_2 = New System.Windows.Forms.RadioButton()
        Me.lbl_AliasUserfield_2 = New System.Windows.Forms.Label()
        Me.gbautofilltype_Userfield_2 = New System.Windows.Forms.GroupBox()
        Me.rb_fillfromtpUserfield_2 = New System.Windows.Forms.RadioButton()
        Me.rb_fillglobalUserfield_2 = New System.Windows.Forms.RadioButton()
        Me.cb_fillfromselectionUserfield_2 = New System.Windows.Forms.CheckBox()
        Me.rb_autofillUserfield_2 = New System.Windows.Forms.RadioButton()
        Me.cb_ActivateUserfield2 = New System.Windows.Forms.CheckBox()
        Me.tb_userfield2 = New System.Windows.Forms.TextBox()
        Me._userfield3 = New System.Windows.Forms.TabPage()
        Me.btnopenuserlistUserfield_3 = New System.Windows.Forms.Button()
        Me.rb_fillfromuserlistUserfield_3 = New System.Windows.Forms.RadioButton()
        Me.gbautofilltype_Userfield_3 = New System.Windows.Forms.GroupBox()
        Me.rb_fillfromtpUserfield_3 = New System.Windows.Forms.RadioButton()
        Me.rb_fillglobalUserfield_3 = New System.Windows.Forms.RadioButton()
        Me.rb_noautofillUserfield_3 = New System.Windows.Forms.RadioButton()
        Me.lbl_AliasUserfield_3 = New System.Windows.Forms.Label()
        Me.cb_fillfromselectionUserfield_3 = New System.Windows.Forms.CheckBox()
        Me.rb_autofillUserfield_3 = New System.Windows.Forms.RadioButton()
        Me.cb_ActivateUserfield3 = New System.Windows.Forms.CheckBox()
        Me.tb_userfield3 = New System.Windows.Forms.TextBox()
        Me.lbl_setupUserfields = New System.Windows.Forms.Label()
        Me._setupBuchung = New System.Windows.Forms.TabPage()
        Me.cb_allowmultilt = New System.Windows.Forms.CheckBox()
        Me.gb_doublecheck = New System.Windows.Forms.GroupBox()
        Me.clb_doublecheck = New System.Windows.Forms.CheckedListBox()
        Me.lbl_setupBuchung = New System.Windows.Forms.Label()
        Me.cb_withouttime = New System.Windows.Forms.CheckBox()
        Me._setupChainTransaction = New System.Windows.Forms.TabPage()
        Me.lbl_setupChainTransaction = New System.Windows.Forms.Label()
        Me.gb_chaintransaction = New System.Windows.Forms.GroupBox()
        Me.clb_chaintransaction = New System.Windows.Forms.CheckedListBox()
        Me._setupTrash = New System.Windows.Forms.TabPage()
        Me.tabTrash = New System.Windows.Forms.TabControl()
        Me._tauschpartner = New System.Windows.Forms.TabPage()
        Me.grdTrashTauschpartner = New System.Windows.Forms.DataGridView()
        Me._palett = New System.Windows.Forms.TabPage()
        Me.grdTrashLadungstraeger = New System.Windows.Forms.DataGridView()
        Me.btnTrashForever = New System.Windows.Forms.Button()
        Me.btnunTrash = New System.Windows.Forms.Button()
        Me.lbl_setupTrash = New System.Windows.Forms.Label()
        Me._setupAutonum = New System.Windows.Forms.TabPage()
        Me.btnunlocknextnum = New System.Windows.Forms.Button()
        Me.lbl_numfield = New System.Windows.Forms.Label()
        Me.lbl_nummask = New System.Windows.Forms.Label()
        Me.lbl_nextnum = New System.Windows.Forms.Label()
        Me.cb_numeditable = New System.Windows.Forms.CheckBox()
        Me.cb_numfield = New System.Windows.Forms.ComboBox()
        Me.tb_nummask = New System.Windows.Forms.TextBox()
        Me.tb_nextnum = New System.Windows.Forms.TextBox()
        Me.lbl_Autonum = New System.Windows.Forms.Label()
        Me._setupGroups = New System.Windows.Forms.TabPage()
        Me.btngrouping = New System.Windows.Forms.Button()
        Me.btnkillgroup = New System.Windows.Forms.Button()
        Me.btnaddgroup = New System.Windows.Forms.Button()
        Me.lbl_setupGroups = New System.Windows.Forms.Label()
        Me.tabGroups = New System.Windows.Forms.TabControl()
        Me._tauschpartnergroup = New System.Windows.Forms.TabPage()
        Me.grdGroupTP = New System.Windows.Forms.DataGridView()
        Me._palettgroup = New System.Windows.Forms.TabPage()
        Me.grdGroupLT = New System.Windows.Forms.DataGridView()
        Me._setupDocuments = New System.Windows.Forms.TabPage()
        Me.lbl_cleardocuments = New System.Windows.Forms.Label()
        Me.btncleardocuments = New System.Windows.Forms.Button()
        Me.tb_docpath = New System.Windows.Forms.TextBox()
        Me.lbl_docpath = New System.Windows.Forms.Label()
        Me.btnselectdocpath = New System.Windows.Forms.Button()
        Me.lbl_setupDocuments = New System.Windows.Forms.Label()
        Me._setupMobile = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.lbl_setupMobile = New System.Windows.Forms.Label()
        Me.gb_mobilelicence = New System.Windows.Forms.GroupBox()
        Me.lbl_mobilelicenceinfo = New System.Windows.Forms.Label()
        Me.btnremovemobile = New System.Windows.Forms.Button()
        Me.btnmobileopenlog = New System.Windows.Forms.Button()
        Me.gb_addmobiledevice = New System.Windows.Forms.GroupBox()
        Me.cb_mobilemaxdate = New System.Windows.Forms.CheckBox()
        Me.dtpmobilemaxdate = New System.Windows.Forms.DateTimePicker()
        Me.lbl_mobileuser = New System.Windows.Forms.Label()
        Me.btnaddmobile = New System.Windows.Forms.Button()
        Me.cb_mobileuser = New System.Windows.Forms.ComboBox()
        Me.lbl_mobiletag = New System.Windows.Forms.Label()
        Me.tb_mobiletag = New System.Windows.Forms.TextBox()
        Me.grdMobileUser = New System.Windows.Forms.DataGridView()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnok = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.gb_lockedtp = New System.Windows.Forms.GroupBox()
        Me.btneraselockedtp = New System.Windows.Forms.Button()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer5 = New System.Windows.Forms.SplitContainer()
        Me.SetupListFromTabControl1 = New Palettenkonto_v3.SetupListFromTabControl()
        Me.SplitContainer6 = New System.Windows.Forms.SplitContainer()
        Me.Panel1.SuspendLayout()
        Me.tabSetup.SuspendLayout()
        Me._setupDatabase.SuspendLayout()
        CType(Me.tbDBIntervall, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._setupUser.SuspendLayout()
        Me._setupUserfields.SuspendLayout()
        Me.TabUserfields.SuspendLayout()
        Me._userfield1.SuspendLayout()
        Me.gbautofilltype_Userfield_1.SuspendLayout()
        Me._userfield2.SuspendLayout()
        Me.gbautofilltype_Userfield_2.SuspendLayout()
        Me._userfield3.SuspendLayout()
        Me.gbautofilltype_Userfield_3.SuspendLayout()
        Me._setupBuchung.SuspendLayout()
        Me.gb_doublecheck.SuspendLayout()
        Me._setupChainTransaction.SuspendLayout()
        Me.gb_chaintransaction.SuspendLayout()
        Me._setupTrash.SuspendLayout()
        Me.tabTrash.SuspendLayout()
        Me._tauschpartner.SuspendLayout()
        CType(Me.grdTrashTauschpartner, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._palett.SuspendLayout()
        CType(Me.grdTrashLadungstraeger, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._setupAutonum.SuspendLayout()
        Me._setupGroups.SuspendLayout()
        Me.tabGroups.SuspendLayout()
        Me._tauschpartnergroup.SuspendLayout()
        CType(Me.grdGroupTP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._palettgroup.SuspendLayout()
        CType(Me.grdGroupLT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._setupDocuments.SuspendLayout()
        Me._setupMobile.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.gb_mobilelicence.SuspendLayout()
        Me.gb_addmobiledevice.SuspendLayout()
        CType(Me.grdMobileUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.gb_lockedtp.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer5.Panel1.SuspendLayout()
        Me.SplitContainer5.Panel2.SuspendLayout()
        Me.SplitContainer5.SuspendLayout()
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer6.Panel1.SuspendLayout()
        Me.SplitContainer6.Panel2.SuspendLayout()
        Me.SplitContainer6.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.tabSetup)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(513, 288)
        Me.Panel1.TabIndex = 2
        '
        'tabSetup
        '
        Me.tabSetup.Controls.Add(Me._setupDatabase)
        Me.tabSetup.Controls.Add(Me._setupUser)
        Me.tabSetup.Controls.Add(Me._setupUserfields)
        Me.tabSetup.Controls.Add(Me._setupBuchung)
        Me.tabSetup.Controls.Add(Me._setupChainTransaction)
        Me.tabSetup.Controls.Add(Me._setupTrash)
        Me.tabSetup.Controls.Add(Me._setupAutonum)
        Me.tabSetup.Controls.Add(Me._setupGroups)
        Me.tabSetup.Controls.Add(Me._setupDocuments)
        Me.tabSetup.Controls.Add(Me._setupMobile)
        Me.tabSetup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSetup.Location = New System.Drawing.Point(0, 0)
        Me.tabSetup.Name = "tabSetup"
        Me.tabSetup.SelectedIndex = 0
        Me.tabSetup.Size = New System.Drawing.Size(511, 286)
        Me.tabSetup.TabIndex = 2
        '
        '_setupDatabase
        '
        Me._setupDatabase.BackgroundImage = My.Resources.Resources.database
        Me._setupDatabase.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupDatabase.Controls.Add(Me.lbl_DBPort)
        Me._setupDatabase.Controls.Add(Me.tb_DBPort)
        Me._setupDatabase.Controls.Add(Me.lbl_DBIP)
        Me._setupDatabase.Controls.Add(Me.tb_DBIP)
        Me._setupDatabase.Controls.Add(Me.cb_saldocalc)
        Me._setupDatabase.Controls.Add(Me.btnresetgrids)
        Me._setupDatabase.Controls.Add(Me.lbl_resetgrids)
        Me._setupDatabase.Controls.Add(Me.lblDBIntervallInfo)
        Me._setupDatabase.Controls.Add(Me.lbl_DBIntervall)
        Me._setupDatabase.Controls.Add(Me.tbDBIntervall)
        Me._setupDatabase.Controls.Add(Me.lbl_setupDatabase)
        Me._setupDatabase.Location = New System.Drawing.Point(4, 22)
        Me._setupDatabase.Name = "_setupDatabase"
        Me._setupDatabase.Padding = New System.Windows.Forms.Padding(3)
        Me._setupDatabase.Size = New System.Drawing.Size(503, 260)
        Me._setupDatabase.TabIndex = 0
        Me._setupDatabase.Text = "_setupDatabase"
        Me._setupDatabase.UseVisualStyleBackColor = True
        '
        'lbl_DBPort
        '
        Me.lbl_DBPort.Location = New System.Drawing.Point(266, 175)
        Me.lbl_DBPort.Name = "lbl_DBPort"
        Me.lbl_DBPort.Size = New System.Drawing.Size(68, 13)
        Me.lbl_DBPort.TabIndex = 13
        Me.lbl_DBPort.Text = "lbl_DBPort"
        '
        'tb_DBPort
        '
        Me.tb_DBPort.Location = New System.Drawing.Point(269, 191)
        Me.tb_DBPort.Name = "tb_DBPort"
        Me.tb_DBPort.Size = New System.Drawing.Size(73, 20)
        Me.tb_DBPort.TabIndex = 12
        '
        'lbl_DBIP
        '
        Me.lbl_DBIP.Location = New System.Drawing.Point(10, 175)
        Me.lbl_DBIP.Name = "lbl_DBIP"
        Me.lbl_DBIP.Size = New System.Drawing.Size(250, 13)
        Me.lbl_DBIP.TabIndex = 11
        Me.lbl_DBIP.Text = "lbl_DBIP"
        '
        'tb_DBIP
        '
        Me.tb_DBIP.Location = New System.Drawing.Point(13, 191)
        Me.tb_DBIP.Name = "tb_DBIP"
        Me.tb_DBIP.Size = New System.Drawing.Size(255, 20)
        Me.tb_DBIP.TabIndex = 10
        '
        'cb_saldocalc
        '
        Me.cb_saldocalc.Location = New System.Drawing.Point(13, 146)
        Me.cb_saldocalc.Name = "cb_saldocalc"
        Me.cb_saldocalc.Size = New System.Drawing.Size(471, 17)
        Me.cb_saldocalc.TabIndex = 7
        Me.cb_saldocalc.Text = "cb_saldocalc"
        Me.cb_saldocalc.UseVisualStyleBackColor = True
        '
        'btnresetgrids
        '
        Me.btnresetgrids.Image = My.Resources.Resources.eraser
        Me.btnresetgrids.Location = New System.Drawing.Point(13, 101)
        Me.btnresetgrids.Name = "btnresetgrids"
        Me.btnresetgrids.Size = New System.Drawing.Size(70, 29)
        Me.btnresetgrids.TabIndex = 6
        Me.btnresetgrids.UseVisualStyleBackColor = True
        '
        'lbl_resetgrids
        '
        Me.lbl_resetgrids.Location = New System.Drawing.Point(89, 110)
        Me.lbl_resetgrids.Name = "lbl_resetgrids"
        Me.lbl_resetgrids.Size = New System.Drawing.Size(388, 20)
        Me.lbl_resetgrids.TabIndex = 5
        Me.lbl_resetgrids.Text = "lbl_resetgrids"
        '
        'lblDBIntervallInfo
        '
        Me.lblDBIntervallInfo.Location = New System.Drawing.Point(143, 41)
        Me.lblDBIntervallInfo.Name = "lblDBIntervallInfo"
        Me.lblDBIntervallInfo.Size = New System.Drawing.Size(42, 17)
        Me.lblDBIntervallInfo.TabIndex = 4
        Me.lblDBIntervallInfo.Text = "lblDBIntervallInfo"
        Me.lblDBIntervallInfo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_DBIntervall
        '
        Me.lbl_DBIntervall.AutoEllipsis = True
        Me.lbl_DBIntervall.Location = New System.Drawing.Point(10, 28)
        Me.lbl_DBIntervall.Name = "lbl_DBIntervall"
        Me.lbl_DBIntervall.Size = New System.Drawing.Size(175, 30)
        Me.lbl_DBIntervall.TabIndex = 3
        Me.lbl_DBIntervall.Text = "lbl_DBIntervall"
        '
        'tbDBIntervall
        '
        Me.tbDBIntervall.Location = New System.Drawing.Point(6, 61)
        Me.tbDBIntervall.Maximum = 60
        Me.tbDBIntervall.Minimum = 5
        Me.tbDBIntervall.Name = "tbDBIntervall"
        Me.tbDBIntervall.Size = New System.Drawing.Size(172, 45)
        Me.tbDBIntervall.SmallChange = 5
        Me.tbDBIntervall.TabIndex = 2
        Me.tbDBIntervall.TickFrequency = 2
        Me.tbDBIntervall.Value = 5
        '
        'lbl_setupDatabase
        '
        Me.lbl_setupDatabase.AutoSize = True
        Me.lbl_setupDatabase.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupDatabase.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupDatabase.Name = "lbl_setupDatabase"
        Me.lbl_setupDatabase.Size = New System.Drawing.Size(112, 13)
        Me.lbl_setupDatabase.TabIndex = 1
        Me.lbl_setupDatabase.Text = "lbl_setupDatabase"
        '
        '_setupUser
        '
        Me._setupUser.BackgroundImage = My.Resources.Resources.users
        Me._setupUser.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupUser.Controls.Add(Me.SplitContainer4)
        Me._setupUser.Controls.Add(Me.lbl_adminonly)
        Me._setupUser.Location = New System.Drawing.Point(4, 22)
        Me._setupUser.Name = "_setupUser"
        Me._setupUser.Size = New System.Drawing.Size(503, 260)
        Me._setupUser.TabIndex = 1
        Me._setupUser.Tag = "AdminOnly_1"
        Me._setupUser.Text = "_setupUser"
        Me._setupUser.UseVisualStyleBackColor = True
        '
        'lbllockedtp
        '
        Me.lbllockedtp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbllockedtp.Location = New System.Drawing.Point(6, 51)
        Me.lbllockedtp.Name = "lbllockedtp"
        Me.lbllockedtp.Size = New System.Drawing.Size(206, 29)
        Me.lbllockedtp.TabIndex = 29
        '
        'btnSelectLockedTP
        '
        Me.btnSelectLockedTP.Image = My.Resources.Resources.building_lock
        Me.btnSelectLockedTP.Location = New System.Drawing.Point(6, 19)
        Me.btnSelectLockedTP.Name = "btnSelectLockedTP"
        Me.btnSelectLockedTP.Size = New System.Drawing.Size(70, 29)
        Me.btnSelectLockedTP.TabIndex = 28
        Me.btnSelectLockedTP.UseVisualStyleBackColor = True
        '
        'lbl_setupUser
        '
        Me.lbl_setupUser.AutoSize = True
        Me.lbl_setupUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupUser.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupUser.Name = "lbl_setupUser"
        Me.lbl_setupUser.Size = New System.Drawing.Size(84, 13)
        Me.lbl_setupUser.TabIndex = 27
        Me.lbl_setupUser.Text = "lbl_setupUser"
        '
        'lbl_adminonly
        '
        Me.lbl_adminonly.AutoSize = True
        Me.lbl_adminonly.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_adminonly.Location = New System.Drawing.Point(23, 2)
        Me.lbl_adminonly.Name = "lbl_adminonly"
        Me.lbl_adminonly.Size = New System.Drawing.Size(83, 13)
        Me.lbl_adminonly.TabIndex = 26
        Me.lbl_adminonly.Tag = "AdminOnly0"
        Me.lbl_adminonly.Text = "lbl_adminonly"
        Me.lbl_adminonly.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_adminonly.Visible = False
        '
        'lbl_adminpassword
        '
        Me.lbl_adminpassword.Location = New System.Drawing.Point(5, 41)
        Me.lbl_adminpassword.Name = "lbl_adminpassword"
        Me.lbl_adminpassword.Size = New System.Drawing.Size(221, 20)
        Me.lbl_adminpassword.TabIndex = 25
        Me.lbl_adminpassword.Tag = "AdminOnly1"
        Me.lbl_adminpassword.Text = "lbl_adminpassword"
        '
        'tbadminpassword
        '
        Me.tbadminpassword.Location = New System.Drawing.Point(7, 64)
        Me.tbadminpassword.Name = "tbadminpassword"
        Me.tbadminpassword.Size = New System.Drawing.Size(219, 20)
        Me.tbadminpassword.TabIndex = 24
        Me.tbadminpassword.Tag = "AdminOnly1"
        '
        'btnkilluser
        '
        Me.btnkilluser.Enabled = False
        Me.btnkilluser.Image = My.Resources.Resources.user__minus
        Me.btnkilluser.Location = New System.Drawing.Point(157, 90)
        Me.btnkilluser.Name = "btnkilluser"
        Me.btnkilluser.Size = New System.Drawing.Size(70, 29)
        Me.btnkilluser.TabIndex = 5
        Me.btnkilluser.Tag = "AdminOnly1"
        Me.btnkilluser.UseVisualStyleBackColor = True
        '
        'btnedituser
        '
        Me.btnedituser.Enabled = False
        Me.btnedituser.Image = My.Resources.Resources.user__pencil
        Me.btnedituser.Location = New System.Drawing.Point(82, 90)
        Me.btnedituser.Name = "btnedituser"
        Me.btnedituser.Size = New System.Drawing.Size(70, 29)
        Me.btnedituser.TabIndex = 4
        Me.btnedituser.Tag = "AdminOnly1"
        Me.btnedituser.UseVisualStyleBackColor = True
        '
        'tvBenutzer
        '
        Me.tvBenutzer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tvBenutzer.Location = New System.Drawing.Point(3, 3)
        Me.tvBenutzer.Name = "tvBenutzer"
        Me.tvBenutzer.Size = New System.Drawing.Size(260, 254)
        Me.tvBenutzer.TabIndex = 3
        Me.tvBenutzer.Tag = "AdminOnly1"
        '
        'btnadduser
        '
        Me.btnadduser.Image = My.Resources.Resources.user__plus
        Me.btnadduser.Location = New System.Drawing.Point(7, 90)
        Me.btnadduser.Name = "btnadduser"
        Me.btnadduser.Size = New System.Drawing.Size(70, 29)
        Me.btnadduser.TabIndex = 2
        Me.btnadduser.Tag = "AdminOnly1"
        Me.btnadduser.UseVisualStyleBackColor = True
        '
        'cb_usercontrol
        '
        Me.cb_usercontrol.Location = New System.Drawing.Point(7, 21)
        Me.cb_usercontrol.Name = "cb_usercontrol"
        Me.cb_usercontrol.Size = New System.Drawing.Size(219, 17)
        Me.cb_usercontrol.TabIndex = 0
        Me.cb_usercontrol.Tag = "AdminOnly1"
        Me.cb_usercontrol.Text = "cb_usercontrol"
        Me.cb_usercontrol.UseVisualStyleBackColor = True
        '
        '_setupUserfields
        '
        Me._setupUserfields.BackgroundImage = My.Resources.Resources.tag_pencil
        Me._setupUserfields.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupUserfields.Controls.Add(Me.TabUserfields)
        Me._setupUserfields.Controls.Add(Me.lbl_setupUserfields)
        Me._setupUserfields.Location = New System.Drawing.Point(4, 22)
        Me._setupUserfields.Name = "_setupUserfields"
        Me._setupUserfields.Size = New System.Drawing.Size(503, 260)
        Me._setupUserfields.TabIndex = 5
        Me._setupUserfields.Text = "_setupUserfields"
        Me._setupUserfields.UseVisualStyleBackColor = True
        '
        'TabUserfields
        '
        Me.TabUserfields.Controls.Add(Me._userfield1)
        Me.TabUserfields.Controls.Add(Me._userfield2)
        Me.TabUserfields.Controls.Add(Me._userfield3)
        Me.TabUserfields.Location = New System.Drawing.Point(10, 23)
        Me.TabUserfields.Name = "TabUserfields"
        Me.TabUserfields.SelectedIndex = 0
        Me.TabUserfields.Size = New System.Drawing.Size(471, 256)
        Me.TabUserfields.TabIndex = 17
        '
        '_userfield1
        '
        Me._userfield1.Controls.Add(Me.rb_noautofillUserfield_1)
        Me._userfield1.Controls.Add(Me.btnopenuserlistUserfield_1)
        Me._userfield1.Controls.Add(Me.cb_fillfromselectionUserfield_1)
        Me._userfield1.Controls.Add(Me.rb_fillfromuserlistUserfield_1)
        Me._userfield1.Controls.Add(Me.lbl_AliasUserfield_1)
        Me._userfield1.Controls.Add(Me.gbautofilltype_Userfield_1)
        Me._userfield1.Controls.Add(Me.tb_userfield1)
        Me._userfield1.Controls.Add(Me.cb_ActivateUserfield1)
        Me._userfield1.Controls.Add(Me.rb_autofillUserfield_1)
        Me._userfield1.Location = New System.Drawing.Point(4, 22)
        Me._userfield1.Name = "_userfield1"
        Me._userfield1.Padding = New System.Windows.Forms.Padding(3)
        Me._userfield1.Size = New System.Drawing.Size(463, 230)
        Me._userfield1.TabIndex = 0
        Me._userfield1.Text = "_userfield1"
        Me._userfield1.UseVisualStyleBackColor = True
        '
        'rb_noautofillUserfield_1
        '
        Me.rb_noautofillUserfield_1.Checked = True
        Me.rb_noautofillUserfield_1.Location = New System.Drawing.Point(15, 59)
        Me.rb_noautofillUserfield_1.Name = "rb_noautofillUserfield_1"
        Me.rb_noautofillUserfield_1.Size = New System.Drawing.Size(441, 17)
        Me.rb_noautofillUserfield_1.TabIndex = 20
        Me.rb_noautofillUserfield_1.TabStop = True
        Me.rb_noautofillUserfield_1.Tag = "ControlUserfield1"
        Me.rb_noautofillUserfield_1.Text = "rb_noautofillUserfield_1"
        Me.rb_noautofillUserfield_1.UseVisualStyleBackColor = True
        '
        'btnopenuserlistUserfield_1
        '
        Me.btnopenuserlistUserfield_1.Image = My.Resources.Resources.book__pencil
        Me.btnopenuserlistUserfield_1.Location = New System.Drawing.Point(386, 179)
        Me.btnopenuserlistUserfield_1.Name = "btnopenuserlistUserfield_1"
        Me.btnopenuserlistUserfield_1.Size = New System.Drawing.Size(70, 29)
        Me.btnopenuserlistUserfield_1.TabIndex = 19
        Me.btnopenuserlistUserfield_1.Tag = "ControlUserfield1_FillFromUserlistSubControlUserfield1"
        Me.btnopenuserlistUserfield_1.UseVisualStyleBackColor = True
        '
        'cb_fillfromselectionUserfield_1
        '
        Me.cb_fillfromselectionUserfield_1.Location = New System.Drawing.Point(38, 105)
        Me.cb_fillfromselectionUserfield_1.Name = "cb_fillfromselectionUserfield_1"
        Me.cb_fillfromselectionUserfield_1.Size = New System.Drawing.Size(418, 17)
        Me.cb_fillfromselectionUserfield_1.TabIndex = 16
        Me.cb_fillfromselectionUserfield_1.Tag = "ControlUserfield1_AutoFillSubControlUserfield1"
        Me.cb_fillfromselectionUserfield_1.Text = "cb_fillfromselectionUserfield_1"
        Me.cb_fillfromselectionUserfield_1.UseVisualStyleBackColor = True
        '
        'rb_fillfromuserlistUserfield_1
        '
        Me.rb_fillfromuserlistUserfield_1.Location = New System.Drawing.Point(15, 185)
        Me.rb_fillfromuserlistUserfield_1.Name = "rb_fillfromuserlistUserfield_1"
        Me.rb_fillfromuserlistUserfield_1.Size = New System.Drawing.Size(358, 17)
        Me.rb_fillfromuserlistUserfield_1.TabIndex = 15
        Me.rb_fillfromuserlistUserfield_1.Tag = "ControlUserfield1"
        Me.rb_fillfromuserlistUserfield_1.Text = "rb_fillfromuserlistUserfield_1"
        Me.rb_fillfromuserlistUserfield_1.UseVisualStyleBackColor = True
        '
        'lbl_AliasUserfield_1
        '
        Me.lbl_AliasUserfield_1.Location = New System.Drawing.Point(9, 36)
        Me.lbl_AliasUserfield_1.Name = "lbl_AliasUserfield_1"
        Me.lbl_AliasUserfield_1.Size = New System.Drawing.Size(199, 17)
        Me.lbl_AliasUserfield_1.TabIndex = 18
        Me.lbl_AliasUserfield_1.Tag = "ControlUserfield1"
        Me.lbl_AliasUserfield_1.Text = "lbl_AliasUserfield_1"
        '
        'gbautofilltype_Userfield_1
        '
        Me.gbautofilltype_Userfield_1.Controls.Add(Me.rb_fillfromtpUserfield_1)
        Me.gbautofilltype_Userfield_1.Controls.Add(Me.rb_fillglobalUserfield_1)
        Me.gbautofilltype_Userfield_1.Location = New System.Drawing.Point(38, 122)
        Me.gbautofilltype_Userfield_1.Name = "gbautofilltype_Userfield_1"
        Me.gbautofilltype_Userfield_1.Size = New System.Drawing.Size(418, 57)
        Me.gbautofilltype_Userfield_1.TabIndex = 17
        Me.gbautofilltype_Userfield_1.TabStop = False
        Me.gbautofilltype_Userfield_1.Tag = "ControlUserfield1_AutoFillSubControlUserfield1"
        '
        'rb_fillfromtpUserfield_1
        '
        Me.rb_fillfromtpUserfield_1.Checked = True
        Me.rb_fillfromtpUserfield_1.Location = New System.Drawing.Point(6, 11)
        Me.rb_fillfromtpUserfield_1.Name = "rb_fillfromtpUserfield_1"
        Me.rb_fillfromtpUserfield_1.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillfromtpUserfield_1.TabIndex = 15
        Me.rb_fillfromtpUserfield_1.TabStop = True
        Me.rb_fillfromtpUserfield_1.Tag = ""
        Me.rb_fillfromtpUserfield_1.Text = "rb_fillfromtpUserfield_1"
        Me.rb_fillfromtpUserfield_1.UseVisualStyleBackColor = True
        '
        'rb_fillglobalUserfield_1
        '
        Me.rb_fillglobalUserfield_1.Location = New System.Drawing.Point(6, 34)
        Me.rb_fillglobalUserfield_1.Name = "rb_fillglobalUserfield_1"
        Me.rb_fillglobalUserfield_1.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillglobalUserfield_1.TabIndex = 14
        Me.rb_fillglobalUserfield_1.Tag = ""
        Me.rb_fillglobalUserfield_1.Text = "rb_fillglobalUserfield_1"
        Me.rb_fillglobalUserfield_1.UseVisualStyleBackColor = True
        '
        'tb_userfield1
        '
        Me.tb_userfield1.Location = New System.Drawing.Point(213, 33)
        Me.tb_userfield1.Name = "tb_userfield1"
        Me.tb_userfield1.Size = New System.Drawing.Size(243, 20)
        Me.tb_userfield1.TabIndex = 12
        Me.tb_userfield1.Tag = "ControlUserfield1"
        '
        'cb_ActivateUserfield1
        '
        Me.cb_ActivateUserfield1.AutoSize = True
        Me.cb_ActivateUserfield1.BackColor = System.Drawing.Color.Transparent
        Me.cb_ActivateUserfield1.Location = New System.Drawing.Point(5, 6)
        Me.cb_ActivateUserfield1.Name = "cb_ActivateUserfield1"
        Me.cb_ActivateUserfield1.Size = New System.Drawing.Size(130, 17)
        Me.cb_ActivateUserfield1.TabIndex = 13
        Me.cb_ActivateUserfield1.Text = "cb_ActivateUserfield1"
        Me.cb_ActivateUserfield1.UseVisualStyleBackColor = False
        '
        'rb_autofillUserfield_1
        '
        Me.rb_autofillUserfield_1.Location = New System.Drawing.Point(15, 82)
        Me.rb_autofillUserfield_1.Name = "rb_autofillUserfield_1"
        Me.rb_autofillUserfield_1.Size = New System.Drawing.Size(441, 17)
        Me.rb_autofillUserfield_1.TabIndex = 14
        Me.rb_autofillUserfield_1.Tag = "ControlUserfield1"
        Me.rb_autofillUserfield_1.Text = "rb_autofillUserfield_1"
        Me.rb_autofillUserfield_1.UseVisualStyleBackColor = True
        '
        '_userfield2
        '
        Me._userfield2.Controls.Add(Me.btnopenuserlistUserfield_2)
        Me._userfield2.Controls.Add(Me.rb_noautofillUserfield_2)
        Me._userfield2.Controls.Add(Me.rb_fillfromuserlistUserfield_2)
        Me._userfield2.Controls.Add(Me.lbl_AliasUserfield_2)
        Me._userfield2.Controls.Add(Me.gbautofilltype_Userfield_2)
        Me._userfield2.Controls.Add(Me.cb_fillfromselectionUserfield_2)
        Me._userfield2.Controls.Add(Me.rb_autofillUserfield_2)
        Me._userfield2.Controls.Add(Me.cb_ActivateUserfield2)
        Me._userfield2.Controls.Add(Me.tb_userfield2)
        Me._userfield2.Location = New System.Drawing.Point(4, 22)
        Me._userfield2.Name = "_userfield2"
        Me._userfield2.Padding = New System.Windows.Forms.Padding(3)
        Me._userfield2.Size = New System.Drawing.Size(463, 230)
        Me._userfield2.TabIndex = 1
        Me._userfield2.Text = "_userfield2"
        Me._userfield2.UseVisualStyleBackColor = True
        '
        'btnopenuserlistUserfield_2
        '
        Me.btnopenuserlistUserfield_2.Image = My.Resources.Resources.book__pencil
        Me.btnopenuserlistUserfield_2.Location = New System.Drawing.Point(386, 179)
        Me.btnopenuserlistUserfield_2.Name = "btnopenuserlistUserfield_2"
        Me.btnopenuserlistUserfield_2.Size = New System.Drawing.Size(70, 29)
        Me.btnopenuserlistUserfield_2.TabIndex = 27
        Me.btnopenuserlistUserfield_2.Tag = "ControlUserfield2_FillFromUserlistSubControlUserfield2"
        Me.btnopenuserlistUserfield_2.UseVisualStyleBackColor = True
        '
        'rb_noautofillUserfield_2
        '
        Me.rb_noautofillUserfield_2.Checked = True
        Me.rb_noautofillUserfield_2.Location = New System.Drawing.Point(15, 59)
        Me.rb_noautofillUserfield_2.Name = "rb_noautofillUserfield_2"
        Me.rb_noautofillUserfield_2.Size = New System.Drawing.Size(441, 17)
        Me.rb_noautofillUserfield_2.TabIndex = 26
        Me.rb_noautofillUserfield_2.TabStop = True
        Me.rb_noautofillUserfield_2.Tag = "ControlUserfield2"
        Me.rb_noautofillUserfield_2.Text = "rb_noautofillUserfield_2"
        Me.rb_noautofillUserfield_2.UseVisualStyleBackColor = True
        '
        'rb_fillfromuserlistUserfield_2
        '
        Me.rb_fillfromuserlistUserfield_2.Location = New System.Drawing.Point(15, 185)
        Me.rb_fillfromuserlistUserfield_2.Name = "rb_fillfromuserlistUserfield_2"
        Me.rb_fillfromuserlistUserfield_2.Size = New System.Drawing.Size(358, 17)
        Me.rb_fillfromuserlistUserfield_2.TabIndex = 22
        Me.rb_fillfromuserlistUserfield_2.Tag = "ControlUserfield2"
        Me.rb_fillfromuserlistUserfield_2.Text = "rb_fillfromuserlistUserfield_2"
        Me.rb_fillfromuserlistUserfield_2.UseVisualStyleBackColor = True
        '
        'lbl_AliasUserfield_2
        '
        Me.lbl_AliasUserfield_2.Location = New System.Drawing.Point(9, 36)
        Me.lbl_AliasUserfield_2.Name = "lbl_AliasUserfield_2"
        Me.lbl_AliasUserfield_2.Size = New System.Drawing.Size(199, 17)
        Me.lbl_AliasUserfield_2.TabIndex = 25
        Me.lbl_AliasUserfield_2.Tag = "ControlUserfield2"
        Me.lbl_AliasUserfield_2.Text = "lbl_AliasUserfield_2"
        '
        'gbautofilltype_Userfield_2
        '
        Me.gbautofilltype_Userfield_2.Controls.Add(Me.rb_fillfromtpUserfield_2)
        Me.gbautofilltype_Userfield_2.Controls.Add(Me.rb_fillglobalUserfield_2)
        Me.gbautofilltype_Userfield_2.Location = New System.Drawing.Point(38, 122)
        Me.gbautofilltype_Userfield_2.Name = "gbautofilltype_Userfield_2"
        Me.gbautofilltype_Userfield_2.Size = New System.Drawing.Size(418, 57)
        Me.gbautofilltype_Userfield_2.TabIndex = 24
        Me.gbautofilltype_Userfield_2.TabStop = False
        Me.gbautofilltype_Userfield_2.Tag = "ControlUserfield2_AutoFillSubControlUserfield2"
        '
        'rb_fillfromtpUserfield_2
        '
        Me.rb_fillfromtpUserfield_2.Checked = True
        Me.rb_fillfromtpUserfield_2.Location = New System.Drawing.Point(6, 11)
        Me.rb_fillfromtpUserfield_2.Name = "rb_fillfromtpUserfield_2"
        Me.rb_fillfromtpUserfield_2.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillfromtpUserfield_2.TabIndex = 15
        Me.rb_fillfromtpUserfield_2.TabStop = True
        Me.rb_fillfromtpUserfield_2.Tag = ""
        Me.rb_fillfromtpUserfield_2.Text = "rb_fillfromtpUserfield_2"
        Me.rb_fillfromtpUserfield_2.UseVisualStyleBackColor = True
        '
        'rb_fillglobalUserfield_2
        '
        Me.rb_fillglobalUserfield_2.Location = New System.Drawing.Point(6, 34)
        Me.rb_fillglobalUserfield_2.Name = "rb_fillglobalUserfield_2"
        Me.rb_fillglobalUserfield_2.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillglobalUserfield_2.TabIndex = 14
        Me.rb_fillglobalUserfield_2.Tag = ""
        Me.rb_fillglobalUserfield_2.Text = "rb_fillglobalUserfield_2"
        Me.rb_fillglobalUserfield_2.UseVisualStyleBackColor = True
        '
        'cb_fillfromselectionUserfield_2
        '
        Me.cb_fillfromselectionUserfield_2.Location = New System.Drawing.Point(38, 105)
        Me.cb_fillfromselectionUserfield_2.Name = "cb_fillfromselectionUserfield_2"
        Me.cb_fillfromselectionUserfield_2.Size = New System.Drawing.Size(418, 17)
        Me.cb_fillfromselectionUserfield_2.TabIndex = 23
        Me.cb_fillfromselectionUserfield_2.Tag = "ControlUserfield2_AutoFillSubControlUserfield2"
        Me.cb_fillfromselectionUserfield_2.Text = "cb_fillfromselectionUserfield_2"
        Me.cb_fillfromselectionUserfield_2.UseVisualStyleBackColor = True
        '
        'rb_autofillUserfield_2
        '
        Me.rb_autofillUserfield_2.Location = New System.Drawing.Point(15, 82)
        Me.rb_autofillUserfield_2.Name = "rb_autofillUserfield_2"
        Me.rb_autofillUserfield_2.Size = New System.Drawing.Size(441, 17)
        Me.rb_autofillUserfield_2.TabIndex = 21
        Me.rb_autofillUserfield_2.Tag = "ControlUserfield2"
        Me.rb_autofillUserfield_2.Text = "rb_autofillUserfield_2"
        Me.rb_autofillUserfield_2.UseVisualStyleBackColor = True
        '
        'cb_ActivateUserfield2
        '
        Me.cb_ActivateUserfield2.Location = New System.Drawing.Point(5, 6)
        Me.cb_ActivateUserfield2.Name = "cb_ActivateUserfield2"
        Me.cb_ActivateUserfield2.Size = New System.Drawing.Size(130, 17)
        Me.cb_ActivateUserfield2.TabIndex = 19
        Me.cb_ActivateUserfield2.Text = "cb_ActivateUserfield1"
        Me.cb_ActivateUserfield2.UseVisualStyleBackColor = True
        '
        'tb_userfield2
        '
        Me.tb_userfield2.Location = New System.Drawing.Point(213, 33)
        Me.tb_userfield2.Name = "tb_userfield2"
        Me.tb_userfield2.Size = New System.Drawing.Size(243, 20)
        Me.tb_userfield2.TabIndex = 18
        Me.tb_userfield2.Tag = "ControlUserfield2"
        '
        '_userfield3
        '
        Me._userfield3.Controls.Add(Me.btnopenuserlistUserfield_3)
        Me._userfield3.Controls.Add(Me.rb_fillfromuserlistUserfield_3)
        Me._userfield3.Controls.Add(Me.gbautofilltype_Userfield_3)
        Me._userfield3.Controls.Add(Me.rb_noautofillUserfield_3)
        Me._userfield3.Controls.Add(Me.lbl_AliasUserfield_3)
        Me._userfield3.Controls.Add(Me.cb_fillfromselectionUserfield_3)
        Me._userfield3.Controls.Add(Me.rb_autofillUserfield_3)
        Me._userfield3.Controls.Add(Me.cb_ActivateUserfield3)
        Me._userfield3.Controls.Add(Me.tb_userfield3)
        Me._userfield3.Location = New System.Drawing.Point(4, 22)
        Me._userfield3.Name = "_userfield3"
        Me._userfield3.Size = New System.Drawing.Size(463, 230)
        Me._userfield3.TabIndex = 2
        Me._userfield3.Text = "_userfield3"
        Me._userfield3.UseVisualStyleBackColor = True
        '
        'btnopenuserlistUserfield_3
        '
        Me.btnopenuserlistUserfield_3.Image = My.Resources.Resources.book__pencil
        Me.btnopenuserlistUserfield_3.Location = New System.Drawing.Point(386, 179)
        Me.btnopenuserlistUserfield_3.Name = "btnopenuserlistUserfield_3"
        Me.btnopenuserlistUserfield_3.Size = New System.Drawing.Size(70, 29)
        Me.btnopenuserlistUserfield_3.TabIndex = 33
        Me.btnopenuserlistUserfield_3.Tag = "ControlUserfield3_FillFromUserlistSubControlUserfield3"
        Me.btnopenuserlistUserfield_3.UseVisualStyleBackColor = True
        '
        'rb_fillfromuserlistUserfield_3
        '
        Me.rb_fillfromuserlistUserfield_3.Location = New System.Drawing.Point(15, 185)
        Me.rb_fillfromuserlistUserfield_3.Name = "rb_fillfromuserlistUserfield_3"
        Me.rb_fillfromuserlistUserfield_3.Size = New System.Drawing.Size(358, 17)
        Me.rb_fillfromuserlistUserfield_3.TabIndex = 32
        Me.rb_fillfromuserlistUserfield_3.Tag = "ControlUserfield3"
        Me.rb_fillfromuserlistUserfield_3.Text = "rb_fillfromuserlistUserfield_3"
        Me.rb_fillfromuserlistUserfield_3.UseVisualStyleBackColor = True
        '
        'gbautofilltype_Userfield_3
        '
        Me.gbautofilltype_Userfield_3.Controls.Add(Me.rb_fillfromtpUserfield_3)
        Me.gbautofilltype_Userfield_3.Controls.Add(Me.rb_fillglobalUserfield_3)
        Me.gbautofilltype_Userfield_3.Location = New System.Drawing.Point(38, 122)
        Me.gbautofilltype_Userfield_3.Name = "gbautofilltype_Userfield_3"
        Me.gbautofilltype_Userfield_3.Size = New System.Drawing.Size(418, 57)
        Me.gbautofilltype_Userfield_3.TabIndex = 31
        Me.gbautofilltype_Userfield_3.TabStop = False
        Me.gbautofilltype_Userfield_3.Tag = "ControlUserfield3_AutoFillSubControlUserfield3"
        '
        'rb_fillfromtpUserfield_3
        '
        Me.rb_fillfromtpUserfield_3.Checked = True
        Me.rb_fillfromtpUserfield_3.Location = New System.Drawing.Point(6, 11)
        Me.rb_fillfromtpUserfield_3.Name = "rb_fillfromtpUserfield_3"
        Me.rb_fillfromtpUserfield_3.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillfromtpUserfield_3.TabIndex = 15
        Me.rb_fillfromtpUserfield_3.TabStop = True
        Me.rb_fillfromtpUserfield_3.Tag = ""
        Me.rb_fillfromtpUserfield_3.Text = "rb_fillfromtpUserfield_3"
        Me.rb_fillfromtpUserfield_3.UseVisualStyleBackColor = True
        '
        'rb_fillglobalUserfield_3
        '
        Me.rb_fillglobalUserfield_3.Location = New System.Drawing.Point(6, 34)
        Me.rb_fillglobalUserfield_3.Name = "rb_fillglobalUserfield_3"
        Me.rb_fillglobalUserfield_3.Size = New System.Drawing.Size(406, 17)
        Me.rb_fillglobalUserfield_3.TabIndex = 14
        Me.rb_fillglobalUserfield_3.Tag = ""
        Me.rb_fillglobalUserfield_3.Text = "rb_fillglobalUserfield_3"
        Me.rb_fillglobalUserfield_3.UseVisualStyleBackColor = True
        '
        'rb_noautofillUserfield_3
        '
        Me.rb_noautofillUserfield_3.Checked = True
        Me.rb_noautofillUserfield_3.Location = New System.Drawing.Point(15, 59)
        Me.rb_noautofillUserfield_3.Name = "rb_noautofillUserfield_3"
        Me.rb_noautofillUserfield_3.Size = New System.Drawing.Size(441, 17)
        Me.rb_noautofillUserfield_3.TabIndex = 30
        Me.rb_noautofillUserfield_3.TabStop = True
        Me.rb_noautofillUserfield_3.Tag = "ControlUserfield3"
        Me.rb_noautofillUserfield_3.Text = "rb_noautofillUserfield_3"
        Me.rb_noautofillUserfield_3.UseVisualStyleBackColor = True
        '
        'lbl_AliasUserfield_3
        '
        Me.lbl_AliasUserfield_3.Location = New System.Drawing.Point(9, 36)
        Me.lbl_AliasUserfield_3.Name = "lbl_AliasUserfield_3"
        Me.lbl_AliasUserfield_3.Size = New System.Drawing.Size(199, 17)
        Me.lbl_AliasUserfield_3.TabIndex = 29
        Me.lbl_AliasUserfield_3.Tag = "ControlUserfield3"
        Me.lbl_AliasUserfield_3.Text = "lbl_AliasUserfield_3"
        '
        'cb_fillfromselectionUserfield_3
        '
        Me.cb_fillfromselectionUserfield_3.Location = New System.Drawing.Point(38, 105)
        Me.cb_fillfromselectionUserfield_3.Name = "cb_fillfromselectionUserfield_3"
        Me.cb_fillfromselectionUserfield_3.Size = New System.Drawing.Size(418, 17)
        Me.cb_fillfromselectionUserfield_3.TabIndex = 28
        Me.cb_fillfromselectionUserfield_3.Tag = "ControlUserfield3_AutoFillSubControlUserfield3"
        Me.cb_fillfromselectionUserfield_3.Text = "cb_fillfromselectionUserfield_3"
        Me.cb_fillfromselectionUserfield_3.UseVisualStyleBackColor = True
        '
        'rb_autofillUserfield_3
        '
        Me.rb_autofillUserfield_3.Location = New System.Drawing.Point(15, 82)
        Me.rb_autofillUserfield_3.Name = "rb_autofillUserfield_3"
        Me.rb_autofillUserfield_3.Size = New System.Drawing.Size(441, 17)
        Me.rb_autofillUserfield_3.TabIndex = 27
        Me.rb_autofillUserfield_3.Tag = "ControlUserfield3"
        Me.rb_autofillUserfield_3.Text = "rb_autofillUserfield_3"
        Me.rb_autofillUserfield_3.UseVisualStyleBackColor = True
        '
        'cb_ActivateUserfield3
        '
        Me.cb_ActivateUserfield3.Location = New System.Drawing.Point(5, 6)
        Me.cb_ActivateUserfield3.Name = "cb_ActivateUserfield3"
        Me.cb_ActivateUserfield3.Size = New System.Drawing.Size(199, 17)
        Me.cb_ActivateUserfield3.TabIndex = 8
        Me.cb_ActivateUserfield3.Text = "cb_ActivateUserfield3"
        Me.cb_ActivateUserfield3.UseVisualStyleBackColor = True
        '
        'tb_userfield3
        '
        Me.tb_userfield3.Location = New System.Drawing.Point(213, 33)
        Me.tb_userfield3.Name = "tb_userfield3"
        Me.tb_userfield3.Size = New System.Drawing.Size(243, 20)
        Me.tb_userfield3.TabIndex = 5
        Me.tb_userfield3.Tag = "ControlUserfield3"
        '
        'lbl_setupUserfields
        '
        Me.lbl_setupUserfields.AutoSize = True
        Me.lbl_setupUserfields.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupUserfields.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupUserfields.Name = "lbl_setupUserfields"
        Me.lbl_setupUserfields.Size = New System.Drawing.Size(114, 13)
        Me.lbl_setupUserfields.TabIndex = 9
        Me.lbl_setupUserfields.Text = "lbl_setupUserfields"
        '
        '_setupBuchung
        '
        Me._setupBuchung.BackgroundImage = CType(resources.GetObject("_setupBuchung.BackgroundImage"), System.Drawing.Image)
        Me._setupBuchung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupBuchung.Controls.Add(Me.cb_allowmultilt)
        Me._setupBuchung.Controls.Add(Me.gb_doublecheck)
        Me._setupBuchung.Controls.Add(Me.lbl_setupBuchung)
        Me._setupBuchung.Controls.Add(Me.cb_withouttime)
        Me._setupBuchung.Location = New System.Drawing.Point(4, 22)
        Me._setupBuchung.Name = "_setupBuchung"
        Me._setupBuchung.Size = New System.Drawing.Size(503, 260)
        Me._setupBuchung.TabIndex = 7
        Me._setupBuchung.Text = "_setupBuchung"
        Me._setupBuchung.UseVisualStyleBackColor = True
        '
        'cb_allowmultilt
        '
        Me.cb_allowmultilt.Location = New System.Drawing.Point(10, 150)
        Me.cb_allowmultilt.Name = "cb_allowmultilt"
        Me.cb_allowmultilt.Size = New System.Drawing.Size(471, 17)
        Me.cb_allowmultilt.TabIndex = 5
        Me.cb_allowmultilt.Text = "cb_allowmultilt"
        Me.cb_allowmultilt.UseVisualStyleBackColor = True
        '
        'gb_doublecheck
        '
        Me.gb_doublecheck.Controls.Add(Me.clb_doublecheck)
        Me.gb_doublecheck.Location = New System.Drawing.Point(10, 46)
        Me.gb_doublecheck.Name = "gb_doublecheck"
        Me.gb_doublecheck.Padding = New System.Windows.Forms.Padding(5)
        Me.gb_doublecheck.Size = New System.Drawing.Size(251, 98)
        Me.gb_doublecheck.TabIndex = 4
        Me.gb_doublecheck.TabStop = False
        Me.gb_doublecheck.Text = "gb_doublecheck"
        '
        'clb_doublecheck
        '
        Me.clb_doublecheck.BackColor = System.Drawing.SystemColors.Control
        Me.clb_doublecheck.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clb_doublecheck.CheckOnClick = True
        Me.clb_doublecheck.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clb_doublecheck.FormattingEnabled = True
        Me.clb_doublecheck.Location = New System.Drawing.Point(5, 18)
        Me.clb_doublecheck.Name = "clb_doublecheck"
        Me.clb_doublecheck.Size = New System.Drawing.Size(241, 75)
        Me.clb_doublecheck.TabIndex = 4
        '
        'lbl_setupBuchung
        '
        Me.lbl_setupBuchung.AutoSize = True
        Me.lbl_setupBuchung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupBuchung.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupBuchung.Name = "lbl_setupBuchung"
        Me.lbl_setupBuchung.Size = New System.Drawing.Size(108, 13)
        Me.lbl_setupBuchung.TabIndex = 2
        Me.lbl_setupBuchung.Text = "lbl_setupBuchung"
        '
        'cb_withouttime
        '
        Me.cb_withouttime.Location = New System.Drawing.Point(10, 23)
        Me.cb_withouttime.Name = "cb_withouttime"
        Me.cb_withouttime.Size = New System.Drawing.Size(471, 17)
        Me.cb_withouttime.TabIndex = 0
        Me.cb_withouttime.Text = "cb_withouttime"
        Me.cb_withouttime.UseVisualStyleBackColor = True
        '
        '_setupChainTransaction
        '
        Me._setupChainTransaction.BackgroundImage = My.Resources.Resources.chain
        Me._setupChainTransaction.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupChainTransaction.Controls.Add(Me.lbl_setupChainTransaction)
        Me._setupChainTransaction.Controls.Add(Me.gb_chaintransaction)
        Me._setupChainTransaction.Location = New System.Drawing.Point(4, 22)
        Me._setupChainTransaction.Name = "_setupChainTransaction"
        Me._setupChainTransaction.Size = New System.Drawing.Size(503, 260)
        Me._setupChainTransaction.TabIndex = 12
        Me._setupChainTransaction.Text = "_setupChainTransaction"
        Me._setupChainTransaction.UseVisualStyleBackColor = True
        '
        'lbl_setupChainTransaction
        '
        Me.lbl_setupChainTransaction.AutoSize = True
        Me.lbl_setupChainTransaction.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupChainTransaction.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupChainTransaction.Name = "lbl_setupChainTransaction"
        Me.lbl_setupChainTransaction.Size = New System.Drawing.Size(157, 13)
        Me.lbl_setupChainTransaction.TabIndex = 6
        Me.lbl_setupChainTransaction.Text = "lbl_setupChainTransaction"
        '
        'gb_chaintransaction
        '
        Me.gb_chaintransaction.Controls.Add(Me.clb_chaintransaction)
        Me.gb_chaintransaction.Location = New System.Drawing.Point(10, 22)
        Me.gb_chaintransaction.Name = "gb_chaintransaction"
        Me.gb_chaintransaction.Padding = New System.Windows.Forms.Padding(5)
        Me.gb_chaintransaction.Size = New System.Drawing.Size(251, 146)
        Me.gb_chaintransaction.TabIndex = 5
        Me.gb_chaintransaction.TabStop = False
        Me.gb_chaintransaction.Text = "gb_chaintransaction"
        '
        'clb_chaintransaction
        '
        Me.clb_chaintransaction.BackColor = System.Drawing.SystemColors.Control
        Me.clb_chaintransaction.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.clb_chaintransaction.CheckOnClick = True
        Me.clb_chaintransaction.Dock = System.Windows.Forms.DockStyle.Fill
        Me.clb_chaintransaction.FormattingEnabled = True
        Me.clb_chaintransaction.Location = New System.Drawing.Point(5, 18)
        Me.clb_chaintransaction.Name = "clb_chaintransaction"
        Me.clb_chaintransaction.Size = New System.Drawing.Size(241, 123)
        Me.clb_chaintransaction.TabIndex = 4
        '
        '_setupTrash
        '
        Me._setupTrash.BackgroundImage = My.Resources.Resources.bin
        Me._setupTrash.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupTrash.Controls.Add(Me.SplitContainer5)
        Me._setupTrash.Location = New System.Drawing.Point(4, 22)
        Me._setupTrash.Name = "_setupTrash"
        Me._setupTrash.Size = New System.Drawing.Size(503, 260)
        Me._setupTrash.TabIndex = 8
        Me._setupTrash.Text = "_setupTrash"
        Me._setupTrash.UseVisualStyleBackColor = True
        '
        'tabTrash
        '
        Me.tabTrash.Controls.Add(Me._tauschpartner)
        Me.tabTrash.Controls.Add(Me._palett)
        Me.tabTrash.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTrash.Location = New System.Drawing.Point(3, 3)
        Me.tabTrash.Name = "tabTrash"
        Me.tabTrash.SelectedIndex = 0
        Me.tabTrash.Size = New System.Drawing.Size(373, 254)
        Me.tabTrash.TabIndex = 6
        '
        '_tauschpartner
        '
        Me._tauschpartner.Controls.Add(Me.grdTrashTauschpartner)
        Me._tauschpartner.Location = New System.Drawing.Point(4, 22)
        Me._tauschpartner.Name = "_tauschpartner"
        Me._tauschpartner.Padding = New System.Windows.Forms.Padding(3)
        Me._tauschpartner.Size = New System.Drawing.Size(365, 228)
        Me._tauschpartner.TabIndex = 0
        Me._tauschpartner.Text = "_tauschpartner"
        Me._tauschpartner.UseVisualStyleBackColor = True
        '
        'grdTrashTauschpartner
        '
        Me.grdTrashTauschpartner.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTrashTauschpartner.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTrashTauschpartner.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTrashTauschpartner.Location = New System.Drawing.Point(3, 3)
        Me.grdTrashTauschpartner.Name = "grdTrashTauschpartner"
        Me.grdTrashTauschpartner.Size = New System.Drawing.Size(359, 222)
        Me.grdTrashTauschpartner.TabIndex = 24
        '
        '_palett
        '
        Me._palett.Controls.Add(Me.grdTrashLadungstraeger)
        Me._palett.Location = New System.Drawing.Point(4, 22)
        Me._palett.Name = "_palett"
        Me._palett.Padding = New System.Windows.Forms.Padding(3)
        Me._palett.Size = New System.Drawing.Size(364, 228)
        Me._palett.TabIndex = 1
        Me._palett.Text = "_palett"
        Me._palett.UseVisualStyleBackColor = True
        '
        'grdTrashLadungstraeger
        '
        Me.grdTrashLadungstraeger.AllowUserToAddRows = False
        Me.grdTrashLadungstraeger.AllowUserToDeleteRows = False
        Me.grdTrashLadungstraeger.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdTrashLadungstraeger.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTrashLadungstraeger.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTrashLadungstraeger.Location = New System.Drawing.Point(3, 3)
        Me.grdTrashLadungstraeger.Name = "grdTrashLadungstraeger"
        Me.grdTrashLadungstraeger.ReadOnly = True
        Me.grdTrashLadungstraeger.Size = New System.Drawing.Size(358, 222)
        Me.grdTrashLadungstraeger.TabIndex = 23
        '
        'btnTrashForever
        '
        Me.btnTrashForever.Image = My.Resources.Resources.eraser
        Me.btnTrashForever.Location = New System.Drawing.Point(26, 63)
        Me.btnTrashForever.Name = "btnTrashForever"
        Me.btnTrashForever.Size = New System.Drawing.Size(70, 29)
        Me.btnTrashForever.TabIndex = 5
        Me.btnTrashForever.UseVisualStyleBackColor = True
        '
        'btnunTrash
        '
        Me.btnunTrash.Image = My.Resources.Resources.bin__arrow
        Me.btnunTrash.Location = New System.Drawing.Point(26, 28)
        Me.btnunTrash.Name = "btnunTrash"
        Me.btnunTrash.Size = New System.Drawing.Size(70, 29)
        Me.btnunTrash.TabIndex = 4
        Me.btnunTrash.UseVisualStyleBackColor = True
        '
        'lbl_setupTrash
        '
        Me.lbl_setupTrash.AutoSize = True
        Me.lbl_setupTrash.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupTrash.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupTrash.Name = "lbl_setupTrash"
        Me.lbl_setupTrash.Size = New System.Drawing.Size(90, 13)
        Me.lbl_setupTrash.TabIndex = 3
        Me.lbl_setupTrash.Text = "lbl_setupTrash"
        '
        '_setupAutonum
        '
        Me._setupAutonum.BackgroundImage = CType(resources.GetObject("_setupAutonum.BackgroundImage"), System.Drawing.Image)
        Me._setupAutonum.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupAutonum.Controls.Add(Me.btnunlocknextnum)
        Me._setupAutonum.Controls.Add(Me.lbl_numfield)
        Me._setupAutonum.Controls.Add(Me.lbl_nummask)
        Me._setupAutonum.Controls.Add(Me.lbl_nextnum)
        Me._setupAutonum.Controls.Add(Me.cb_numeditable)
        Me._setupAutonum.Controls.Add(Me.cb_numfield)
        Me._setupAutonum.Controls.Add(Me.tb_nummask)
        Me._setupAutonum.Controls.Add(Me.tb_nextnum)
        Me._setupAutonum.Controls.Add(Me.lbl_Autonum)
        Me._setupAutonum.Location = New System.Drawing.Point(4, 22)
        Me._setupAutonum.Name = "_setupAutonum"
        Me._setupAutonum.Size = New System.Drawing.Size(503, 260)
        Me._setupAutonum.TabIndex = 9
        Me._setupAutonum.Text = "_setupAutonum"
        Me._setupAutonum.UseVisualStyleBackColor = True
        '
        'btnunlocknextnum
        '
        Me.btnunlocknextnum.Image = My.Resources.Resources.lock_unlock
        Me.btnunlocknextnum.Location = New System.Drawing.Point(188, 34)
        Me.btnunlocknextnum.Name = "btnunlocknextnum"
        Me.btnunlocknextnum.Size = New System.Drawing.Size(70, 29)
        Me.btnunlocknextnum.TabIndex = 12
        Me.btnunlocknextnum.UseVisualStyleBackColor = True
        '
        'lbl_numfield
        '
        Me.lbl_numfield.Location = New System.Drawing.Point(10, 109)
        Me.lbl_numfield.Name = "lbl_numfield"
        Me.lbl_numfield.Size = New System.Drawing.Size(468, 13)
        Me.lbl_numfield.TabIndex = 11
        Me.lbl_numfield.Text = "lbl_numfield"
        '
        'lbl_nummask
        '
        Me.lbl_nummask.Location = New System.Drawing.Point(10, 66)
        Me.lbl_nummask.Name = "lbl_nummask"
        Me.lbl_nummask.Size = New System.Drawing.Size(468, 13)
        Me.lbl_nummask.TabIndex = 10
        Me.lbl_nummask.Text = "lbl_nummask"
        '
        'lbl_nextnum
        '
        Me.lbl_nextnum.Location = New System.Drawing.Point(10, 23)
        Me.lbl_nextnum.Name = "lbl_nextnum"
        Me.lbl_nextnum.Size = New System.Drawing.Size(468, 13)
        Me.lbl_nextnum.TabIndex = 9
        Me.lbl_nextnum.Text = "lbl_nextnum"
        '
        'cb_numeditable
        '
        Me.cb_numeditable.AutoSize = True
        Me.cb_numeditable.Location = New System.Drawing.Point(13, 158)
        Me.cb_numeditable.Name = "cb_numeditable"
        Me.cb_numeditable.Size = New System.Drawing.Size(101, 17)
        Me.cb_numeditable.TabIndex = 8
        Me.cb_numeditable.Text = "cb_numeditable"
        Me.cb_numeditable.UseVisualStyleBackColor = True
        '
        'cb_numfield
        '
        Me.cb_numfield.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_numfield.FormattingEnabled = True
        Me.cb_numfield.Location = New System.Drawing.Point(13, 125)
        Me.cb_numfield.Name = "cb_numfield"
        Me.cb_numfield.Size = New System.Drawing.Size(169, 21)
        Me.cb_numfield.TabIndex = 7
        '
        'tb_nummask
        '
        Me.tb_nummask.Location = New System.Drawing.Point(13, 82)
        Me.tb_nummask.Name = "tb_nummask"
        Me.tb_nummask.Size = New System.Drawing.Size(169, 20)
        Me.tb_nummask.TabIndex = 6
        '
        'tb_nextnum
        '
        Me.tb_nextnum.Enabled = False
        Me.tb_nextnum.Location = New System.Drawing.Point(13, 39)
        Me.tb_nextnum.Name = "tb_nextnum"
        Me.tb_nextnum.Size = New System.Drawing.Size(169, 20)
        Me.tb_nextnum.TabIndex = 5
        '
        'lbl_Autonum
        '
        Me.lbl_Autonum.AutoSize = True
        Me.lbl_Autonum.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_Autonum.Location = New System.Drawing.Point(23, 2)
        Me.lbl_Autonum.Name = "lbl_Autonum"
        Me.lbl_Autonum.Size = New System.Drawing.Size(76, 13)
        Me.lbl_Autonum.TabIndex = 4
        Me.lbl_Autonum.Text = "lbl_Autonum"
        '
        '_setupGroups
        '
        Me._setupGroups.BackgroundImage = My.Resources.Resources.paper_clip
        Me._setupGroups.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupGroups.Controls.Add(Me.SplitContainer6)
        Me._setupGroups.Location = New System.Drawing.Point(4, 22)
        Me._setupGroups.Name = "_setupGroups"
        Me._setupGroups.Size = New System.Drawing.Size(503, 260)
        Me._setupGroups.TabIndex = 10
        Me._setupGroups.Text = "_setupGroups"
        Me._setupGroups.UseVisualStyleBackColor = True
        '
        'btngrouping
        '
        Me.btngrouping.Image = My.Resources.Resources.paper_clip
        Me.btngrouping.Location = New System.Drawing.Point(26, 140)
        Me.btngrouping.Name = "btngrouping"
        Me.btngrouping.Size = New System.Drawing.Size(70, 29)
        Me.btngrouping.TabIndex = 36
        Me.btngrouping.UseVisualStyleBackColor = True
        '
        'btnkillgroup
        '
        Me.btnkillgroup.Image = My.Resources.Resources.paper_clip_minus
        Me.btnkillgroup.Location = New System.Drawing.Point(26, 63)
        Me.btnkillgroup.Name = "btnkillgroup"
        Me.btnkillgroup.Size = New System.Drawing.Size(70, 29)
        Me.btnkillgroup.TabIndex = 10
        Me.btnkillgroup.Tag = ""
        Me.btnkillgroup.UseVisualStyleBackColor = True
        '
        'btnaddgroup
        '
        Me.btnaddgroup.Image = My.Resources.Resources.paper_clip_plus
        Me.btnaddgroup.Location = New System.Drawing.Point(26, 28)
        Me.btnaddgroup.Name = "btnaddgroup"
        Me.btnaddgroup.Size = New System.Drawing.Size(70, 29)
        Me.btnaddgroup.TabIndex = 9
        Me.btnaddgroup.Tag = ""
        Me.btnaddgroup.UseVisualStyleBackColor = True
        '
        'lbl_setupGroups
        '
        Me.lbl_setupGroups.AutoSize = True
        Me.lbl_setupGroups.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupGroups.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupGroups.Name = "lbl_setupGroups"
        Me.lbl_setupGroups.Size = New System.Drawing.Size(98, 13)
        Me.lbl_setupGroups.TabIndex = 8
        Me.lbl_setupGroups.Text = "lbl_setupGroups"
        '
        'tabGroups
        '
        Me.tabGroups.Controls.Add(Me._tauschpartnergroup)
        Me.tabGroups.Controls.Add(Me._palettgroup)
        Me.tabGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabGroups.Location = New System.Drawing.Point(3, 3)
        Me.tabGroups.Name = "tabGroups"
        Me.tabGroups.SelectedIndex = 0
        Me.tabGroups.Size = New System.Drawing.Size(373, 254)
        Me.tabGroups.TabIndex = 7
        '
        '_tauschpartnergroup
        '
        Me._tauschpartnergroup.Controls.Add(Me.grdGroupTP)
        Me._tauschpartnergroup.Location = New System.Drawing.Point(4, 22)
        Me._tauschpartnergroup.Name = "_tauschpartnergroup"
        Me._tauschpartnergroup.Padding = New System.Windows.Forms.Padding(3)
        Me._tauschpartnergroup.Size = New System.Drawing.Size(365, 228)
        Me._tauschpartnergroup.TabIndex = 0
        Me._tauschpartnergroup.Text = "_tauschpartnergroup"
        Me._tauschpartnergroup.UseVisualStyleBackColor = True
        '
        'grdGroupTP
        '
        Me.grdGroupTP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdGroupTP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGroupTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGroupTP.Location = New System.Drawing.Point(3, 3)
        Me.grdGroupTP.Name = "grdGroupTP"
        Me.grdGroupTP.Size = New System.Drawing.Size(359, 222)
        Me.grdGroupTP.TabIndex = 24
        '
        '_palettgroup
        '
        Me._palettgroup.Controls.Add(Me.grdGroupLT)
        Me._palettgroup.Location = New System.Drawing.Point(4, 22)
        Me._palettgroup.Name = "_palettgroup"
        Me._palettgroup.Padding = New System.Windows.Forms.Padding(3)
        Me._palettgroup.Size = New System.Drawing.Size(403, 214)
        Me._palettgroup.TabIndex = 1
        Me._palettgroup.Text = "_palettgroup"
        Me._palettgroup.UseVisualStyleBackColor = True
        '
        'grdGroupLT
        '
        Me.grdGroupLT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdGroupLT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdGroupLT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGroupLT.Location = New System.Drawing.Point(3, 3)
        Me.grdGroupLT.Name = "grdGroupLT"
        Me.grdGroupLT.Size = New System.Drawing.Size(397, 208)
        Me.grdGroupLT.TabIndex = 25
        '
        '_setupDocuments
        '
        Me._setupDocuments.BackgroundImage = My.Resources.Resources.inbox_document
        Me._setupDocuments.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupDocuments.Controls.Add(Me.lbl_cleardocuments)
        Me._setupDocuments.Controls.Add(Me.btncleardocuments)
        Me._setupDocuments.Controls.Add(Me.tb_docpath)
        Me._setupDocuments.Controls.Add(Me.lbl_docpath)
        Me._setupDocuments.Controls.Add(Me.btnselectdocpath)
        Me._setupDocuments.Controls.Add(Me.lbl_setupDocuments)
        Me._setupDocuments.Location = New System.Drawing.Point(4, 22)
        Me._setupDocuments.Name = "_setupDocuments"
        Me._setupDocuments.Size = New System.Drawing.Size(503, 260)
        Me._setupDocuments.TabIndex = 11
        Me._setupDocuments.Text = "_setupDocuments"
        Me._setupDocuments.UseVisualStyleBackColor = True
        '
        'lbl_cleardocuments
        '
        Me.lbl_cleardocuments.Location = New System.Drawing.Point(89, 80)
        Me.lbl_cleardocuments.Name = "lbl_cleardocuments"
        Me.lbl_cleardocuments.Size = New System.Drawing.Size(384, 21)
        Me.lbl_cleardocuments.TabIndex = 11
        Me.lbl_cleardocuments.Text = "lbl_cleardocuments"
        '
        'btncleardocuments
        '
        Me.btncleardocuments.Image = My.Resources.Resources.eraser
        Me.btncleardocuments.Location = New System.Drawing.Point(13, 72)
        Me.btncleardocuments.Name = "btncleardocuments"
        Me.btncleardocuments.Size = New System.Drawing.Size(70, 29)
        Me.btncleardocuments.TabIndex = 10
        Me.btncleardocuments.UseVisualStyleBackColor = True
        '
        'tb_docpath
        '
        Me.tb_docpath.Location = New System.Drawing.Point(13, 46)
        Me.tb_docpath.Name = "tb_docpath"
        Me.tb_docpath.Size = New System.Drawing.Size(388, 20)
        Me.tb_docpath.TabIndex = 9
        Me.tb_docpath.Text = "tb_docpath"
        '
        'lbl_docpath
        '
        Me.lbl_docpath.Location = New System.Drawing.Point(10, 23)
        Me.lbl_docpath.Name = "lbl_docpath"
        Me.lbl_docpath.Size = New System.Drawing.Size(463, 17)
        Me.lbl_docpath.TabIndex = 8
        Me.lbl_docpath.Text = "lbl_docpath"
        '
        'btnselectdocpath
        '
        Me.btnselectdocpath.Image = My.Resources.Resources.folder_open
        Me.btnselectdocpath.Location = New System.Drawing.Point(408, 41)
        Me.btnselectdocpath.Name = "btnselectdocpath"
        Me.btnselectdocpath.Size = New System.Drawing.Size(70, 29)
        Me.btnselectdocpath.TabIndex = 7
        Me.btnselectdocpath.UseVisualStyleBackColor = True
        '
        'lbl_setupDocuments
        '
        Me.lbl_setupDocuments.AutoSize = True
        Me.lbl_setupDocuments.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupDocuments.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupDocuments.Name = "lbl_setupDocuments"
        Me.lbl_setupDocuments.Size = New System.Drawing.Size(121, 13)
        Me.lbl_setupDocuments.TabIndex = 0
        Me.lbl_setupDocuments.Text = "lbl_setupDocuments"
        '
        '_setupMobile
        '
        Me._setupMobile.BackgroundImage = My.Resources.Resources.mobile_phone__pencil
        Me._setupMobile.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me._setupMobile.Controls.Add(Me.SplitContainer3)
        Me._setupMobile.Location = New System.Drawing.Point(4, 22)
        Me._setupMobile.Name = "_setupMobile"
        Me._setupMobile.Size = New System.Drawing.Size(503, 260)
        Me._setupMobile.TabIndex = 13
        Me._setupMobile.Text = "_setupMobile"
        Me._setupMobile.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer3.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer3.IsSplitterFixed = True
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        Me.SplitContainer3.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.BackgroundImage = My.Resources.Resources.mobile_phone__pencil
        Me.SplitContainer3.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer3.Panel1.Controls.Add(Me.lbl_setupMobile)
        Me.SplitContainer3.Panel1.Controls.Add(Me.gb_mobilelicence)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnremovemobile)
        Me.SplitContainer3.Panel1.Controls.Add(Me.btnmobileopenlog)
        Me.SplitContainer3.Panel1.Controls.Add(Me.gb_addmobiledevice)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.Controls.Add(Me.grdMobileUser)
        Me.SplitContainer3.Size = New System.Drawing.Size(503, 260)
        Me.SplitContainer3.SplitterDistance = 124
        Me.SplitContainer3.TabIndex = 29
        '
        'lbl_setupMobile
        '
        Me.lbl_setupMobile.AutoSize = True
        Me.lbl_setupMobile.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_setupMobile.Location = New System.Drawing.Point(23, 2)
        Me.lbl_setupMobile.Name = "lbl_setupMobile"
        Me.lbl_setupMobile.Size = New System.Drawing.Size(95, 13)
        Me.lbl_setupMobile.TabIndex = 1
        Me.lbl_setupMobile.Text = "lbl_setupMobile"
        '
        'gb_mobilelicence
        '
        Me.gb_mobilelicence.Controls.Add(Me.lbl_mobilelicenceinfo)
        Me.gb_mobilelicence.Location = New System.Drawing.Point(307, 20)
        Me.gb_mobilelicence.Name = "gb_mobilelicence"
        Me.gb_mobilelicence.Size = New System.Drawing.Size(180, 55)
        Me.gb_mobilelicence.TabIndex = 28
        Me.gb_mobilelicence.TabStop = False
        Me.gb_mobilelicence.Text = "gb_mobilelicence"
        '
        'lbl_mobilelicenceinfo
        '
        Me.lbl_mobilelicenceinfo.Location = New System.Drawing.Point(5, 16)
        Me.lbl_mobilelicenceinfo.Name = "lbl_mobilelicenceinfo"
        Me.lbl_mobilelicenceinfo.Size = New System.Drawing.Size(169, 36)
        Me.lbl_mobilelicenceinfo.TabIndex = 12
        Me.lbl_mobilelicenceinfo.Text = "lbl_mobilelicenceinfo"
        '
        'btnremovemobile
        '
        Me.btnremovemobile.Image = My.Resources.Resources.mobile_phone__minus
        Me.btnremovemobile.Location = New System.Drawing.Point(307, 85)
        Me.btnremovemobile.Name = "btnremovemobile"
        Me.btnremovemobile.Size = New System.Drawing.Size(70, 29)
        Me.btnremovemobile.TabIndex = 4
        Me.btnremovemobile.UseVisualStyleBackColor = True
        '
        'btnmobileopenlog
        '
        Me.btnmobileopenlog.Image = My.Resources.Resources.document_clock
        Me.btnmobileopenlog.Location = New System.Drawing.Point(417, 85)
        Me.btnmobileopenlog.Name = "btnmobileopenlog"
        Me.btnmobileopenlog.Size = New System.Drawing.Size(70, 29)
        Me.btnmobileopenlog.TabIndex = 27
        Me.btnmobileopenlog.UseVisualStyleBackColor = True
        '
        'gb_addmobiledevice
        '
        Me.gb_addmobiledevice.Controls.Add(Me.cb_mobilemaxdate)
        Me.gb_addmobiledevice.Controls.Add(Me.dtpmobilemaxdate)
        Me.gb_addmobiledevice.Controls.Add(Me.lbl_mobileuser)
        Me.gb_addmobiledevice.Controls.Add(Me.btnaddmobile)
        Me.gb_addmobiledevice.Controls.Add(Me.cb_mobileuser)
        Me.gb_addmobiledevice.Controls.Add(Me.lbl_mobiletag)
        Me.gb_addmobiledevice.Controls.Add(Me.tb_mobiletag)
        Me.gb_addmobiledevice.Location = New System.Drawing.Point(3, 20)
        Me.gb_addmobiledevice.Name = "gb_addmobiledevice"
        Me.gb_addmobiledevice.Size = New System.Drawing.Size(298, 99)
        Me.gb_addmobiledevice.TabIndex = 26
        Me.gb_addmobiledevice.TabStop = False
        Me.gb_addmobiledevice.Text = "gb_addmobiledevice"
        '
        'cb_mobilemaxdate
        '
        Me.cb_mobilemaxdate.Location = New System.Drawing.Point(85, 70)
        Me.cb_mobilemaxdate.Name = "cb_mobilemaxdate"
        Me.cb_mobilemaxdate.Size = New System.Drawing.Size(111, 17)
        Me.cb_mobilemaxdate.TabIndex = 14
        Me.cb_mobilemaxdate.Text = "cb_mobilemaxdate"
        Me.cb_mobilemaxdate.UseVisualStyleBackColor = True
        '
        'dtpmobilemaxdate
        '
        Me.dtpmobilemaxdate.Enabled = False
        Me.dtpmobilemaxdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpmobilemaxdate.Location = New System.Drawing.Point(202, 65)
        Me.dtpmobilemaxdate.MinDate = New Date(2000, 1, 1, 0, 0, 0, 0)
        Me.dtpmobilemaxdate.Name = "dtpmobilemaxdate"
        Me.dtpmobilemaxdate.Size = New System.Drawing.Size(83, 20)
        Me.dtpmobilemaxdate.TabIndex = 15
        '
        'lbl_mobileuser
        '
        Me.lbl_mobileuser.Location = New System.Drawing.Point(152, 18)
        Me.lbl_mobileuser.Name = "lbl_mobileuser"
        Me.lbl_mobileuser.Size = New System.Drawing.Size(133, 13)
        Me.lbl_mobileuser.TabIndex = 13
        Me.lbl_mobileuser.Text = "lbl_mobileuser"
        '
        'btnaddmobile
        '
        Me.btnaddmobile.Image = My.Resources.Resources.mobile_phone__plus
        Me.btnaddmobile.Location = New System.Drawing.Point(9, 61)
        Me.btnaddmobile.Name = "btnaddmobile"
        Me.btnaddmobile.Size = New System.Drawing.Size(70, 29)
        Me.btnaddmobile.TabIndex = 2
        Me.btnaddmobile.UseVisualStyleBackColor = True
        '
        'cb_mobileuser
        '
        Me.cb_mobileuser.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_mobileuser.FormattingEnabled = True
        Me.cb_mobileuser.Location = New System.Drawing.Point(155, 34)
        Me.cb_mobileuser.Name = "cb_mobileuser"
        Me.cb_mobileuser.Size = New System.Drawing.Size(130, 21)
        Me.cb_mobileuser.TabIndex = 12
        '
        'lbl_mobiletag
        '
        Me.lbl_mobiletag.Location = New System.Drawing.Point(6, 18)
        Me.lbl_mobiletag.Name = "lbl_mobiletag"
        Me.lbl_mobiletag.Size = New System.Drawing.Size(133, 13)
        Me.lbl_mobiletag.TabIndex = 11
        Me.lbl_mobiletag.Text = "lbl_mobiletag"
        '
        'tb_mobiletag
        '
        Me.tb_mobiletag.Location = New System.Drawing.Point(9, 35)
        Me.tb_mobiletag.Name = "tb_mobiletag"
        Me.tb_mobiletag.Size = New System.Drawing.Size(130, 20)
        Me.tb_mobiletag.TabIndex = 10
        '
        'grdMobileUser
        '
        Me.grdMobileUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.grdMobileUser.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdMobileUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMobileUser.Location = New System.Drawing.Point(0, 0)
        Me.grdMobileUser.Name = "grdMobileUser"
        Me.grdMobileUser.Size = New System.Drawing.Size(503, 132)
        Me.grdMobileUser.TabIndex = 25
        '
        'btnexit
        '
        Me.btnexit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(627, 5)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 21
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(536, 5)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 20
        Me.btnok.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.IsSplitterFixed = True
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnexit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.btnok)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Size = New System.Drawing.Size(724, 361)
        Me.SplitContainer1.SplitterDistance = 298
        Me.SplitContainer1.TabIndex = 23
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(5, 5)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.SetupListFromTabControl1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.Panel1)
        Me.SplitContainer2.Size = New System.Drawing.Size(714, 288)
        Me.SplitContainer2.SplitterDistance = 197
        Me.SplitContainer2.TabIndex = 23
        '
        'gb_lockedtp
        '
        Me.gb_lockedtp.Controls.Add(Me.btneraselockedtp)
        Me.gb_lockedtp.Controls.Add(Me.btnSelectLockedTP)
        Me.gb_lockedtp.Controls.Add(Me.lbllockedtp)
        Me.gb_lockedtp.Location = New System.Drawing.Point(7, 125)
        Me.gb_lockedtp.Name = "gb_lockedtp"
        Me.gb_lockedtp.Size = New System.Drawing.Size(220, 89)
        Me.gb_lockedtp.TabIndex = 30
        Me.gb_lockedtp.TabStop = False
        Me.gb_lockedtp.Tag = "AdminOnly1"
        Me.gb_lockedtp.Text = "gb_lockedtp"
        '
        'btneraselockedtp
        '
        Me.btneraselockedtp.Image = CType(resources.GetObject("btneraselockedtp.Image"), System.Drawing.Image)
        Me.btneraselockedtp.Location = New System.Drawing.Point(183, 19)
        Me.btneraselockedtp.Name = "btneraselockedtp"
        Me.btneraselockedtp.Size = New System.Drawing.Size(29, 29)
        Me.btneraselockedtp.TabIndex = 39
        Me.btneraselockedtp.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.btneraselockedtp.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.BackgroundImage = My.Resources.Resources.users
        Me.SplitContainer4.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer4.Panel1.Controls.Add(Me.lbl_setupUser)
        Me.SplitContainer4.Panel1.Controls.Add(Me.gb_lockedtp)
        Me.SplitContainer4.Panel1.Controls.Add(Me.cb_usercontrol)
        Me.SplitContainer4.Panel1.Controls.Add(Me.btnadduser)
        Me.SplitContainer4.Panel1.Controls.Add(Me.btnedituser)
        Me.SplitContainer4.Panel1.Controls.Add(Me.lbl_adminpassword)
        Me.SplitContainer4.Panel1.Controls.Add(Me.btnkilluser)
        Me.SplitContainer4.Panel1.Controls.Add(Me.tbadminpassword)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.tvBenutzer)
        Me.SplitContainer4.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer4.Size = New System.Drawing.Size(503, 260)
        Me.SplitContainer4.SplitterDistance = 233
        Me.SplitContainer4.TabIndex = 31
        Me.SplitContainer4.Tag = "AdminOnly1"
        '
        'SplitContainer5
        '
        Me.SplitContainer5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer5.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer5.IsSplitterFixed = True
        Me.SplitContainer5.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer5.Name = "SplitContainer5"
        '
        'SplitContainer5.Panel1
        '
        Me.SplitContainer5.Panel1.BackgroundImage = My.Resources.Resources.bin
        Me.SplitContainer5.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer5.Panel1.Controls.Add(Me.lbl_setupTrash)
        Me.SplitContainer5.Panel1.Controls.Add(Me.btnTrashForever)
        Me.SplitContainer5.Panel1.Controls.Add(Me.btnunTrash)
        '
        'SplitContainer5.Panel2
        '
        Me.SplitContainer5.Panel2.Controls.Add(Me.tabTrash)
        Me.SplitContainer5.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer5.Size = New System.Drawing.Size(503, 260)
        Me.SplitContainer5.SplitterDistance = 120
        Me.SplitContainer5.TabIndex = 7
        '
        'SetupListFromTabControl1
        '
        Me.SetupListFromTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SetupListFromTabControl1.Location = New System.Drawing.Point(0, 0)
        Me.SetupListFromTabControl1.Name = "SetupListFromTabControl1"
        Me.SetupListFromTabControl1.Size = New System.Drawing.Size(197, 288)
        Me.SetupListFromTabControl1.TabIndex = 22
        '
        'SplitContainer6
        '
        Me.SplitContainer6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer6.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer6.IsSplitterFixed = True
        Me.SplitContainer6.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer6.Name = "SplitContainer6"
        '
        'SplitContainer6.Panel1
        '
        Me.SplitContainer6.Panel1.BackgroundImage = My.Resources.Resources.paper_clip
        Me.SplitContainer6.Panel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.SplitContainer6.Panel1.Controls.Add(Me.btnaddgroup)
        Me.SplitContainer6.Panel1.Controls.Add(Me.lbl_setupGroups)
        Me.SplitContainer6.Panel1.Controls.Add(Me.btngrouping)
        Me.SplitContainer6.Panel1.Controls.Add(Me.btnkillgroup)
        '
        'SplitContainer6.Panel2
        '
        Me.SplitContainer6.Panel2.Controls.Add(Me.tabGroups)
        Me.SplitContainer6.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitContainer6.Size = New System.Drawing.Size(503, 260)
        Me.SplitContainer6.SplitterDistance = 120
        Me.SplitContainer6.TabIndex = 37
        '
        'frmEinstellungenDB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(724, 361)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(740, 400)
        Me.Name = "frmEinstellungenDB"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "_frmEinstellungenDB"
        Me.Panel1.ResumeLayout(False)
        Me.tabSetup.ResumeLayout(False)
        Me._setupDatabase.ResumeLayout(False)
        Me._setupDatabase.PerformLayout()
        CType(Me.tbDBIntervall, System.ComponentModel.ISupportInitialize).EndInit()
        Me._setupUser.ResumeLayout(False)
        Me._setupUser.PerformLayout()
        Me._setupUserfields.ResumeLayout(False)
        Me._setupUserfields.PerformLayout()
        Me.TabUserfields.ResumeLayout(False)
        Me._userfield1.ResumeLayout(False)
        Me._userfield1.PerformLayout()
        Me.gbautofilltype_Userfield_1.ResumeLayout(False)
        Me._userfield2.ResumeLayout(False)
        Me._userfield2.PerformLayout()
        Me.gbautofilltype_Userfield_2.ResumeLayout(False)
        Me._userfield3.ResumeLayout(False)
        Me._userfield3.PerformLayout()
        Me.gbautofilltype_Userfield_3.ResumeLayout(False)
        Me._setupBuchung.ResumeLayout(False)
        Me._setupBuchung.PerformLayout()
        Me.gb_doublecheck.ResumeLayout(False)
        Me._setupChainTransaction.ResumeLayout(False)
        Me._setupChainTransaction.PerformLayout()
        Me.gb_chaintransaction.ResumeLayout(False)
        Me._setupTrash.ResumeLayout(False)
        Me.tabTrash.ResumeLayout(False)
        Me._tauschpartner.ResumeLayout(False)
        CType(Me.grdTrashTauschpartner, System.ComponentModel.ISupportInitialize).EndInit()
        Me._palett.ResumeLayout(False)
        CType(Me.grdTrashLadungstraeger, System.ComponentModel.ISupportInitialize).EndInit()
        Me._setupAutonum.ResumeLayout(False)
        Me._setupAutonum.PerformLayout()
        Me._setupGroups.ResumeLayout(False)
        Me.tabGroups.ResumeLayout(False)
        Me._tauschpartnergroup.ResumeLayout(False)
        CType(Me.grdGroupTP, System.ComponentModel.ISupportInitialize).EndInit()
        Me._palettgroup.ResumeLayout(False)
        CType(Me.grdGroupLT, System.ComponentModel.ISupportInitialize).EndInit()
        Me._setupDocuments.ResumeLayout(False)
        Me._setupDocuments.PerformLayout()
        Me._setupMobile.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel1.PerformLayout()
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        Me.gb_mobilelicence.ResumeLayout(False)
        Me.gb_addmobiledevice.ResumeLayout(False)
        Me.gb_addmobiledevice.PerformLayout()
        CType(Me.grdMobileUser, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        Me.gb_lockedtp.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel1.PerformLayout()
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.SplitContainer5.Panel1.ResumeLayout(False)
        Me.SplitContainer5.Panel1.PerformLayout()
        Me.SplitContainer5.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer5.ResumeLayout(False)
        Me.SplitContainer6.Panel1.ResumeLayout(False)
        Me.SplitContainer6.Panel1.PerformLayout()
        Me.SplitContainer6.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer6.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoSort
    Inherits System.Windows.Forms.Form

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoSort))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.pic_Progress = New System.Windows.Forms.PictureBox()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.gb_sortdocs = New System.Windows.Forms.GroupBox()
        Me.lv_jobs = New System.Windows.Forms.ListView()
        Me.btnsortadddtolist = New System.Windows.Forms.Button()
        Me.btnsortcopylog = New System.Windows.Forms.Button()
        Me.btnsorteraselog = New System.Windows.Forms.Button()
        Me.btnsortcollapselog = New System.Windows.Forms.Button()
        Me.btnsortremovefromlist = New System.Windows.Forms.Button()
        Me.btnsortstartend = New System.Windows.Forms.Button()
        Me.gb_sortlog = New System.Windows.Forms.GroupBox()
        Me.tb_log = New System.Windows.Forms.TextBox()
        Me.tmrListViewResize = New System.Windows.Forms.Timer(Me.components)
        Me.tmrListViewScroll = New System.Windows.Forms.Timer(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.pic_Progress, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        Me.gb_sortdocs.SuspendLayout()
        Me.gb_sortlog.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel1MinSize = 275
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.SplitContainer1.Panel2.Controls.Add(Me.gb_sortlog)
        Me.SplitContainer1.Panel2.Padding = New System.Windows.Forms.Padding(5)
        Me.SplitContainer1.Panel2MinSize = 105
        Me.SplitContainer1.Size = New System.Drawing.Size(384, 365)
        Me.SplitContainer1.SplitterDistance = 275
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.SplitContainer2.IsSplitterFixed = True
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.pic_Progress)
        Me.SplitContainer2.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.SplitContainer4)
        Me.SplitContainer2.Size = New System.Drawing.Size(275, 365)
        Me.SplitContainer2.SplitterDistance = 37
        Me.SplitContainer2.TabIndex = 1
        Me.SplitContainer2.TabStop = False
        '
        'pic_Progress
        '
        Me.pic_Progress.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pic_Progress.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pic_Progress.Location = New System.Drawing.Point(5, 5)
        Me.pic_Progress.Name = "pic_Progress"
        Me.pic_Progress.Size = New System.Drawing.Size(265, 27)
        Me.pic_Progress.TabIndex = 3
        Me.pic_Progress.TabStop = False
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer4.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer4.IsSplitterFixed = True
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.gb_sortdocs)
        Me.SplitContainer4.Panel1.Padding = New System.Windows.Forms.Padding(5)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsortadddtolist)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsortcopylog)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsorteraselog)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsortcollapselog)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsortremovefromlist)
        Me.SplitContainer4.Panel2.Controls.Add(Me.btnsortstartend)
        Me.SplitContainer4.Size = New System.Drawing.Size(275, 324)
        Me.SplitContainer4.SplitterDistance = 184
        Me.SplitContainer4.TabIndex = 0
        Me.SplitContainer4.TabStop = False
        '
        'gb_sortdocs
        '
        Me.gb_sortdocs.Controls.Add(Me.lv_jobs)
        Me.gb_sortdocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_sortdocs.Location = New System.Drawing.Point(5, 5)
        Me.gb_sortdocs.Name = "gb_sortdocs"
        Me.gb_sortdocs.Size = New System.Drawing.Size(174, 314)
        Me.gb_sortdocs.TabIndex = 0
        Me.gb_sortdocs.TabStop = False
        Me.gb_sortdocs.Text = "gb_sortdocs"
        '
        'lv_jobs
        '
        Me.lv_jobs.AllowDrop = True
        Me.lv_jobs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_jobs.LabelWrap = False
        Me.lv_jobs.Location = New System.Drawing.Point(3, 16)
        Me.lv_jobs.Name = "lv_jobs"
        Me.lv_jobs.Size = New System.Drawing.Size(168, 295)
        Me.lv_jobs.TabIndex = 1
        Me.lv_jobs.UseCompatibleStateImageBehavior = False
        '
        'btnsortadddtolist
        '
        Me.btnsortadddtolist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsortadddtolist.Image = Global.Palettenkonto_v3.My.Resources.Resources.document__plus
        Me.btnsortadddtolist.Location = New System.Drawing.Point(9, 91)
        Me.btnsortadddtolist.Name = "btnsortadddtolist"
        Me.btnsortadddtolist.Size = New System.Drawing.Size(70, 29)
        Me.btnsortadddtolist.TabIndex = 7
        Me.btnsortadddtolist.UseVisualStyleBackColor = True
        '
        'btnsortcopylog
        '
        Me.btnsortcopylog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsortcopylog.Image = Global.Palettenkonto_v3.My.Resources.Resources.clipboard_paste_document_text
        Me.btnsortcopylog.Location = New System.Drawing.Point(9, 217)
        Me.btnsortcopylog.Name = "btnsortcopylog"
        Me.btnsortcopylog.Size = New System.Drawing.Size(70, 29)
        Me.btnsortcopylog.TabIndex = 6
        Me.btnsortcopylog.UseVisualStyleBackColor = True
        Me.btnsortcopylog.Visible = False
        '
        'btnsorteraselog
        '
        Me.btnsorteraselog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsorteraselog.Image = Global.Palettenkonto_v3.My.Resources.Resources.eraser
        Me.btnsorteraselog.Location = New System.Drawing.Point(9, 252)
        Me.btnsorteraselog.Name = "btnsorteraselog"
        Me.btnsorteraselog.Size = New System.Drawing.Size(70, 29)
        Me.btnsorteraselog.TabIndex = 5
        Me.btnsorteraselog.UseVisualStyleBackColor = True
        Me.btnsorteraselog.Visible = False
        '
        'btnsortcollapselog
        '
        Me.btnsortcollapselog.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsortcollapselog.Image = Global.Palettenkonto_v3.My.Resources.Resources.application_sidebar_expand
        Me.btnsortcollapselog.Location = New System.Drawing.Point(9, 287)
        Me.btnsortcollapselog.Name = "btnsortcollapselog"
        Me.btnsortcollapselog.Size = New System.Drawing.Size(70, 29)
        Me.btnsortcollapselog.TabIndex = 4
        Me.btnsortcollapselog.UseVisualStyleBackColor = True
        '
        'btnsortremovefromlist
        '
        Me.btnsortremovefromlist.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsortremovefromlist.Image = Global.Palettenkonto_v3.My.Resources.Resources.document__minus
        Me.btnsortremovefromlist.Location = New System.Drawing.Point(9, 56)
        Me.btnsortremovefromlist.Name = "btnsortremovefromlist"
        Me.btnsortremovefromlist.Size = New System.Drawing.Size(70, 29)
        Me.btnsortremovefromlist.TabIndex = 3
        Me.btnsortremovefromlist.UseVisualStyleBackColor = True
        '
        'btnsortstartend
        '
        Me.btnsortstartend.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnsortstartend.Image = Global.Palettenkonto_v3.My.Resources.Resources.control
        Me.btnsortstartend.Location = New System.Drawing.Point(9, 21)
        Me.btnsortstartend.Name = "btnsortstartend"
        Me.btnsortstartend.Size = New System.Drawing.Size(70, 29)
        Me.btnsortstartend.TabIndex = 2
        Me.btnsortstartend.UseVisualStyleBackColor = True
        '
        'gb_sortlog
        '
        Me.gb_sortlog.Controls.Add(Me.tb_log)
        Me.gb_sortlog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gb_sortlog.Location = New System.Drawing.Point(5, 5)
        Me.gb_sortlog.Name = "gb_sortlog"
        Me.gb_sortlog.Size = New System.Drawing.Size(95, 355)
        Me.gb_sortlog.TabIndex = 0
        Me.gb_sortlog.TabStop = False
        Me.gb_sortlog.Text = "gb_sortlog"
        '
        'tb_log
        '
        Me.tb_log.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tb_log.Location = New System.Drawing.Point(3, 16)
        Me.tb_log.MaxLength = 0
        Me.tb_log.Multiline = True
        Me.tb_log.Name = "tb_log"
        Me.tb_log.ReadOnly = True
        Me.tb_log.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.tb_log.Size = New System.Drawing.Size(89, 336)
        Me.tb_log.TabIndex = 0
        Me.tb_log.WordWrap = False
        '
        'tmrListViewResize
        '
        Me.tmrListViewResize.Interval = 250
        '
        'tmrListViewScroll
        '
        Me.tmrListViewScroll.Enabled = True
        '
        'frmAutoSort
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 365)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 403)
        Me.Name = "frmAutoSort"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmAutoSort"
        Me.TopMost = True
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.pic_Progress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        Me.gb_sortdocs.ResumeLayout(False)
        Me.gb_sortlog.ResumeLayout(False)
        Me.gb_sortlog.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnsortstartend As System.Windows.Forms.Button
    Friend WithEvents SplitContainer4 As System.Windows.Forms.SplitContainer
    Friend WithEvents pic_Progress As System.Windows.Forms.PictureBox
    Friend WithEvents tb_log As System.Windows.Forms.TextBox
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents btnsortremovefromlist As System.Windows.Forms.Button
    Friend WithEvents lv_jobs As System.Windows.Forms.ListView
    Friend WithEvents gb_sortdocs As System.Windows.Forms.GroupBox
    Friend WithEvents gb_sortlog As System.Windows.Forms.GroupBox
    Friend WithEvents btnsortcollapselog As System.Windows.Forms.Button
    Friend WithEvents tmrListViewResize As System.Windows.Forms.Timer
    Friend WithEvents tmrListViewScroll As System.Windows.Forms.Timer
    Friend WithEvents btnsortcopylog As System.Windows.Forms.Button
    Friend WithEvents btnsorteraselog As System.Windows.Forms.Button
    Friend WithEvents btnsortadddtolist As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTPchange
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTPchange))
        Me.pnlfilter = New System.Windows.Forms.Panel()
        Me.lbl_filter = New System.Windows.Forms.Label()
        Me.tbfilter = New System.Windows.Forms.TextBox()
        Me.lbl_group = New System.Windows.Forms.Label()
        Me.cbgroup = New System.Windows.Forms.ComboBox()
        Me.grdTP = New System.Windows.Forms.DataGridView()
        Me.pnlbuttons = New System.Windows.Forms.Panel()
        Me.btnok = New System.Windows.Forms.Button()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.pnlfilter.SuspendLayout()
        CType(Me.grdTP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlbuttons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlfilter
        '
        Me.pnlfilter.Controls.Add(Me.lbl_filter)
        Me.pnlfilter.Controls.Add(Me.tbfilter)
        Me.pnlfilter.Controls.Add(Me.lbl_group)
        Me.pnlfilter.Controls.Add(Me.cbgroup)
        Me.pnlfilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlfilter.Location = New System.Drawing.Point(0, 0)
        Me.pnlfilter.Name = "pnlfilter"
        Me.pnlfilter.Size = New System.Drawing.Size(484, 62)
        Me.pnlfilter.TabIndex = 0
        '
        'lbl_filter
        '
        Me.lbl_filter.Location = New System.Drawing.Point(12, 12)
        Me.lbl_filter.Name = "lbl_filter"
        Me.lbl_filter.Size = New System.Drawing.Size(100, 20)
        Me.lbl_filter.TabIndex = 40
        Me.lbl_filter.Text = "lbl_filter"
        '
        'tbfilter
        '
        Me.tbfilter.Location = New System.Drawing.Point(118, 9)
        Me.tbfilter.Name = "tbfilter"
        Me.tbfilter.Size = New System.Drawing.Size(354, 20)
        Me.tbfilter.TabIndex = 0
        '
        'lbl_group
        '
        Me.lbl_group.Location = New System.Drawing.Point(12, 38)
        Me.lbl_group.Name = "lbl_group"
        Me.lbl_group.Size = New System.Drawing.Size(100, 20)
        Me.lbl_group.TabIndex = 41
        Me.lbl_group.Text = "lbl_group"
        '
        'cbgroup
        '
        Me.cbgroup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbgroup.FormattingEnabled = True
        Me.cbgroup.Location = New System.Drawing.Point(118, 35)
        Me.cbgroup.Name = "cbgroup"
        Me.cbgroup.Size = New System.Drawing.Size(354, 21)
        Me.cbgroup.TabIndex = 1
        '
        'grdTP
        '
        Me.grdTP.AllowUserToAddRows = False
        Me.grdTP.AllowUserToDeleteRows = False
        Me.grdTP.AllowUserToResizeRows = False
        Me.grdTP.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdTP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdTP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdTP.Location = New System.Drawing.Point(0, 62)
        Me.grdTP.MultiSelect = False
        Me.grdTP.Name = "grdTP"
        Me.grdTP.ReadOnly = True
        Me.grdTP.RowHeadersVisible = False
        Me.grdTP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.grdTP.Size = New System.Drawing.Size(484, 341)
        Me.grdTP.TabIndex = 2
        '
        'pnlbuttons
        '
        Me.pnlbuttons.Controls.Add(Me.btnok)
        Me.pnlbuttons.Controls.Add(Me.btnexit)
        Me.pnlbuttons.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlbuttons.Location = New System.Drawing.Point(0, 403)
        Me.pnlbuttons.Name = "pnlbuttons"
        Me.pnlbuttons.Size = New System.Drawing.Size(484, 58)
        Me.pnlbuttons.TabIndex = 3
        '
        'btnok
        '
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(288, 6)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 0
        Me.btnok.UseVisualStyleBackColor = True
        '
        'btnexit
        '
        Me.btnexit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(383, 6)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 1
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'frmTPchange
        '
        Me.AcceptButton = Me.btnok
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnexit
        Me.ClientSize = New System.Drawing.Size(484, 461)
        Me.Controls.Add(Me.grdTP)
        Me.Controls.Add(Me.pnlbuttons)
        Me.Controls.Add(Me.pnlfilter)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTPchange"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTPchange"
        Me.pnlfilter.ResumeLayout(False)
        Me.pnlfilter.PerformLayout()
        CType(Me.grdTP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlbuttons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlfilter As System.Windows.Forms.Panel
    Friend WithEvents lbl_filter As System.Windows.Forms.Label
    Friend WithEvents tbfilter As System.Windows.Forms.TextBox
    Friend WithEvents lbl_group As System.Windows.Forms.Label
    Friend WithEvents cbgroup As System.Windows.Forms.ComboBox
    Friend WithEvents grdTP As System.Windows.Forms.DataGridView
    Friend WithEvents pnlbuttons As System.Windows.Forms.Panel
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnexit As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBPostgreSQL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBPostgreSQL))
        Me.lbl_server = New System.Windows.Forms.Label()
        Me.tb_server = New System.Windows.Forms.TextBox()
        Me.tb_port = New System.Windows.Forms.TextBox()
        Me.lbl_port = New System.Windows.Forms.Label()
        Me.tb_dbname = New System.Windows.Forms.TextBox()
        Me.lbl_dbname = New System.Windows.Forms.Label()
        Me.tb_username = New System.Windows.Forms.TextBox()
        Me.lbl_username = New System.Windows.Forms.Label()
        Me.tb_password = New System.Windows.Forms.TextBox()
        Me.lbl_password = New System.Windows.Forms.Label()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnok = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_server
        '
        Me.lbl_server.Location = New System.Drawing.Point(12, 9)
        Me.lbl_server.Name = "lbl_server"
        Me.lbl_server.Size = New System.Drawing.Size(113, 20)
        Me.lbl_server.TabIndex = 0
        Me.lbl_server.Text = "lbl_server"
        '
        'tb_server
        '
        Me.tb_server.Location = New System.Drawing.Point(131, 9)
        Me.tb_server.Name = "tb_server"
        Me.tb_server.Size = New System.Drawing.Size(177, 20)
        Me.tb_server.TabIndex = 1
        '
        'tb_port
        '
        Me.tb_port.Location = New System.Drawing.Point(131, 35)
        Me.tb_port.Name = "tb_port"
        Me.tb_port.Size = New System.Drawing.Size(68, 20)
        Me.tb_port.TabIndex = 3
        '
        'lbl_port
        '
        Me.lbl_port.Location = New System.Drawing.Point(12, 35)
        Me.lbl_port.Name = "lbl_port"
        Me.lbl_port.Size = New System.Drawing.Size(61, 20)
        Me.lbl_port.TabIndex = 2
        Me.lbl_port.Text = "lbl_port"
        '
        'tb_dbname
        '
        Me.tb_dbname.Location = New System.Drawing.Point(131, 61)
        Me.tb_dbname.Name = "tb_dbname"
        Me.tb_dbname.Size = New System.Drawing.Size(177, 20)
        Me.tb_dbname.TabIndex = 5
        '
        'lbl_dbname
        '
        Me.lbl_dbname.Location = New System.Drawing.Point(12, 61)
        Me.lbl_dbname.Name = "lbl_dbname"
        Me.lbl_dbname.Size = New System.Drawing.Size(113, 20)
        Me.lbl_dbname.TabIndex = 4
        Me.lbl_dbname.Text = "lbl_dbname"
        '
        'tb_username
        '
        Me.tb_username.Location = New System.Drawing.Point(131, 87)
        Me.tb_username.Name = "tb_username"
        Me.tb_username.Size = New System.Drawing.Size(177, 20)
        Me.tb_username.TabIndex = 7
        '
        'lbl_username
        '
        Me.lbl_username.Location = New System.Drawing.Point(12, 87)
        Me.lbl_username.Name = "lbl_username"
        Me.lbl_username.Size = New System.Drawing.Size(113, 20)
        Me.lbl_username.TabIndex = 6
        Me.lbl_username.Text = "lbl_username"
        '
        'tb_password
        '
        Me.tb_password.Location = New System.Drawing.Point(131, 113)
        Me.tb_password.Name = "tb_password"
        Me.tb_password.Size = New System.Drawing.Size(177, 20)
        Me.tb_password.TabIndex = 9
        '
        'lbl_password
        '
        Me.lbl_password.Location = New System.Drawing.Point(12, 113)
        Me.lbl_password.Name = "lbl_password"
        Me.lbl_password.Size = New System.Drawing.Size(113, 20)
        Me.lbl_password.TabIndex = 8
        Me.lbl_password.Text = "lbl_password"
        '
        'btnexit
        '
        Me.btnexit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(219, 149)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 31
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(124, 149)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 30
        Me.btnok.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 137)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(100, 58)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'frmDBPostgreSQL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(326, 207)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnexit)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.tb_password)
        Me.Controls.Add(Me.lbl_password)
        Me.Controls.Add(Me.tb_username)
        Me.Controls.Add(Me.lbl_username)
        Me.Controls.Add(Me.tb_dbname)
        Me.Controls.Add(Me.lbl_dbname)
        Me.Controls.Add(Me.tb_port)
        Me.Controls.Add(Me.lbl_port)
        Me.Controls.Add(Me.tb_server)
        Me.Controls.Add(Me.lbl_server)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBPostgreSQL"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "_frmDBPostgreSQL"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_server As System.Windows.Forms.Label
    Friend WithEvents tb_server As System.Windows.Forms.TextBox
    Friend WithEvents tb_port As System.Windows.Forms.TextBox
    Friend WithEvents lbl_port As System.Windows.Forms.Label
    Friend WithEvents tb_dbname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_dbname As System.Windows.Forms.Label
    Friend WithEvents tb_username As System.Windows.Forms.TextBox
    Friend WithEvents lbl_username As System.Windows.Forms.Label
    Friend WithEvents tb_password As System.Windows.Forms.TextBox
    Friend WithEvents lbl_password As System.Windows.Forms.Label
    Friend WithEvents btnexit As System.Windows.Forms.Button
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class

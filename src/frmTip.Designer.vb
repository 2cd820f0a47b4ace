<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTip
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTip))
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnnext = New System.Windows.Forms.Button()
        Me.cb_tipstart = New System.Windows.Forms.CheckBox()
        Me.lbl_tip = New System.Windows.Forms.Label()
        Me.pbTip = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        CType(Me.pbTip, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnexit
        '
        Me.btnexit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(345, 291)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 30
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnnext
        '
        Me.btnnext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnnext.Image = CType(resources.GetObject("btnnext.Image"), System.Drawing.Image)
        Me.btnnext.Location = New System.Drawing.Point(250, 291)
        Me.btnnext.Name = "btnnext"
        Me.btnnext.Size = New System.Drawing.Size(89, 46)
        Me.btnnext.TabIndex = 31
        Me.btnnext.UseVisualStyleBackColor = True
        '
        'cb_tipstart
        '
        Me.cb_tipstart.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cb_tipstart.AutoSize = True
        Me.cb_tipstart.Location = New System.Drawing.Point(12, 320)
        Me.cb_tipstart.Name = "cb_tipstart"
        Me.cb_tipstart.Size = New System.Drawing.Size(75, 17)
        Me.cb_tipstart.TabIndex = 32
        Me.cb_tipstart.Text = "cb_tipstart"
        Me.cb_tipstart.UseVisualStyleBackColor = True
        '
        'lbl_tip
        '
        Me.lbl_tip.AutoEllipsis = True
        Me.lbl_tip.AutoSize = True
        Me.lbl_tip.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_tip.Location = New System.Drawing.Point(3, 0)
        Me.lbl_tip.Name = "lbl_tip"
        Me.lbl_tip.Size = New System.Drawing.Size(52, 18)
        Me.lbl_tip.TabIndex = 38
        Me.lbl_tip.Text = "lbl_tip"
        '
        'pbTip
        '
        Me.pbTip.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.pbTip.Location = New System.Drawing.Point(181, 140)
        Me.pbTip.Margin = New System.Windows.Forms.Padding(0)
        Me.pbTip.Name = "pbTip"
        Me.pbTip.Size = New System.Drawing.Size(60, 20)
        Me.pbTip.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbTip.TabIndex = 40
        Me.pbTip.TabStop = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lbl_tip, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pbTip, 0, 2)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 12)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(422, 273)
        Me.TableLayoutPanel1.TabIndex = 41
        '
        'frmTip
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 349)
        Me.Controls.Add(Me.cb_tipstart)
        Me.Controls.Add(Me.btnnext)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.btnexit)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTip"
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTip"
        CType(Me.pbTip, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnexit As System.Windows.Forms.Button
    Friend WithEvents btnnext As System.Windows.Forms.Button
    Friend WithEvents cb_tipstart As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_tip As System.Windows.Forms.Label
    Friend WithEvents pbTip As System.Windows.Forms.PictureBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
End Class

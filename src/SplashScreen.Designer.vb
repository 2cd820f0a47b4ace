<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class SplashScreen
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
    Friend WithEvents MainLayoutPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents DetailsLayoutPanel As System.Windows.Forms.TableLayoutPanel

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SplashScreen))
        Me.MainLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.DetailsLayoutPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.llblMail = New System.Windows.Forms.LinkLabel()
        Me.llblWeb = New System.Windows.Forms.LinkLabel()
        Me.lblInfo1 = New System.Windows.Forms.Label()
        Me.llblInfo2 = New System.Windows.Forms.LinkLabel()
        Me.picLogo = New System.Windows.Forms.PictureBox()
        Me.Copyright = New System.Windows.Forms.Label()
        Me.Version = New System.Windows.Forms.Label()
        Me.lblAuthor = New System.Windows.Forms.Label()
        Me.lblInfo3 = New System.Windows.Forms.Label()
        Me.llblInfo4 = New System.Windows.Forms.LinkLabel()
        Me.MainLayoutPanel.SuspendLayout()
        Me.DetailsLayoutPanel.SuspendLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLayoutPanel
        '
        Me.MainLayoutPanel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.MainLayoutPanel.ColumnCount = 1
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 320.0!))
        Me.MainLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.Controls.Add(Me.DetailsLayoutPanel, 0, 1)
        Me.MainLayoutPanel.Controls.Add(Me.picLogo, 0, 0)
        Me.MainLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainLayoutPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainLayoutPanel.Name = "MainLayoutPanel"
        Me.MainLayoutPanel.Padding = New System.Windows.Forms.Padding(10, 0, 10, 0)
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 95.0!))
        Me.MainLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.MainLayoutPanel.Size = New System.Drawing.Size(554, 281)
        Me.MainLayoutPanel.TabIndex = 0
        '
        'DetailsLayoutPanel
        '
        Me.DetailsLayoutPanel.BackColor = System.Drawing.Color.Transparent
        Me.DetailsLayoutPanel.ColumnCount = 2
        Me.DetailsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.DetailsLayoutPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.DetailsLayoutPanel.Controls.Add(Me.llblMail, 0, 7)
        Me.DetailsLayoutPanel.Controls.Add(Me.Version, 0, 0)
        Me.DetailsLayoutPanel.Controls.Add(Me.Copyright, 0, 1)
        Me.DetailsLayoutPanel.Controls.Add(Me.llblWeb, 0, 6)
        Me.DetailsLayoutPanel.Controls.Add(Me.lblInfo1, 1, 6)
        Me.DetailsLayoutPanel.Controls.Add(Me.llblInfo2, 1, 7)
        Me.DetailsLayoutPanel.Controls.Add(Me.lblAuthor, 0, 2)
        Me.DetailsLayoutPanel.Controls.Add(Me.lblInfo3, 1, 3)
        Me.DetailsLayoutPanel.Controls.Add(Me.llblInfo4, 1, 4)
        Me.DetailsLayoutPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DetailsLayoutPanel.Location = New System.Drawing.Point(13, 121)
        Me.DetailsLayoutPanel.Name = "DetailsLayoutPanel"
        Me.DetailsLayoutPanel.RowCount = 8
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.733417!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 17.83439!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 23.56688!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.55414!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 10.82803!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 5.095541!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 9.55414!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 13.3758!))
        Me.DetailsLayoutPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.DetailsLayoutPanel.Size = New System.Drawing.Size(528, 157)
        Me.DetailsLayoutPanel.TabIndex = 1
        '
        'llblMail
        '
        Me.llblMail.AutoSize = True
        Me.llblMail.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llblMail.Location = New System.Drawing.Point(3, 135)
        Me.llblMail.Name = "llblMail"
        Me.llblMail.Size = New System.Drawing.Size(258, 22)
        Me.llblMail.TabIndex = 9
        Me.llblMail.TabStop = True
        Me.llblMail.Text = "llblMail"
        '
        'llblWeb
        '
        Me.llblWeb.AutoSize = True
        Me.llblWeb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llblWeb.Location = New System.Drawing.Point(3, 120)
        Me.llblWeb.Name = "llblWeb"
        Me.llblWeb.Size = New System.Drawing.Size(258, 15)
        Me.llblWeb.TabIndex = 8
        Me.llblWeb.TabStop = True
        Me.llblWeb.Text = "llblWeb"
        '
        'lblInfo1
        '
        Me.lblInfo1.AutoSize = True
        Me.lblInfo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo1.Location = New System.Drawing.Point(267, 120)
        Me.lblInfo1.Name = "lblInfo1"
        Me.lblInfo1.Size = New System.Drawing.Size(258, 15)
        Me.lblInfo1.TabIndex = 12
        Me.lblInfo1.Text = "lblInfo1"
        Me.lblInfo1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llblInfo2
        '
        Me.llblInfo2.AutoSize = True
        Me.llblInfo2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llblInfo2.Location = New System.Drawing.Point(267, 135)
        Me.llblInfo2.Name = "llblInfo2"
        Me.llblInfo2.Size = New System.Drawing.Size(258, 22)
        Me.llblInfo2.TabIndex = 11
        Me.llblInfo2.TabStop = True
        Me.llblInfo2.Text = "llblInfo2"
        Me.llblInfo2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'picLogo
        '
        Me.picLogo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"), System.Drawing.Image)
        Me.picLogo.Location = New System.Drawing.Point(13, 15)
        Me.picLogo.Margin = New System.Windows.Forms.Padding(3, 15, 3, 3)
        Me.picLogo.Name = "picLogo"
        Me.picLogo.Size = New System.Drawing.Size(528, 100)
        Me.picLogo.TabIndex = 2
        Me.picLogo.TabStop = False
        '
        'Copyright
        '
        Me.Copyright.BackColor = System.Drawing.Color.Transparent
        Me.DetailsLayoutPanel.SetColumnSpan(Me.Copyright, 2)
        Me.Copyright.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Copyright.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Copyright.Location = New System.Drawing.Point(3, 15)
        Me.Copyright.Name = "Copyright"
        Me.Copyright.Size = New System.Drawing.Size(522, 28)
        Me.Copyright.TabIndex = 2
        Me.Copyright.Text = "Copyright"
        '
        'Version
        '
        Me.Version.BackColor = System.Drawing.Color.Transparent
        Me.DetailsLayoutPanel.SetColumnSpan(Me.Version, 2)
        Me.Version.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Version.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Version.Location = New System.Drawing.Point(3, 0)
        Me.Version.Name = "Version"
        Me.Version.Size = New System.Drawing.Size(522, 15)
        Me.Version.TabIndex = 1
        Me.Version.Text = "Version"
        '
        'lblAuthor
        '
        Me.lblAuthor.AutoSize = True
        Me.lblAuthor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAuthor.Location = New System.Drawing.Point(3, 43)
        Me.lblAuthor.Name = "lblAuthor"
        Me.DetailsLayoutPanel.SetRowSpan(Me.lblAuthor, 3)
        Me.lblAuthor.Size = New System.Drawing.Size(258, 69)
        Me.lblAuthor.TabIndex = 3
        Me.lblAuthor.Text = "lblAuthor"
        '
        'lblInfo3
        '
        Me.lblInfo3.AutoSize = True
        Me.lblInfo3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInfo3.Location = New System.Drawing.Point(267, 80)
        Me.lblInfo3.Name = "lblInfo3"
        Me.lblInfo3.Size = New System.Drawing.Size(258, 15)
        Me.lblInfo3.TabIndex = 13
        Me.lblInfo3.Text = "lblInfo3"
        Me.lblInfo3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'llblInfo4
        '
        Me.llblInfo4.AutoSize = True
        Me.llblInfo4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.llblInfo4.Location = New System.Drawing.Point(267, 95)
        Me.llblInfo4.Name = "llblInfo4"
        Me.llblInfo4.Size = New System.Drawing.Size(258, 17)
        Me.llblInfo4.TabIndex = 14
        Me.llblInfo4.TabStop = True
        Me.llblInfo4.Text = "llblInfo4"
        Me.llblInfo4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SplashScreen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(554, 281)
        Me.ControlBox = False
        Me.Controls.Add(Me.MainLayoutPanel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SplashScreen"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.MainLayoutPanel.ResumeLayout(False)
        Me.DetailsLayoutPanel.ResumeLayout(False)
        Me.DetailsLayoutPanel.PerformLayout()
        CType(Me.picLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picLogo As System.Windows.Forms.PictureBox
    Friend WithEvents llblMail As System.Windows.Forms.LinkLabel
    Friend WithEvents llblWeb As System.Windows.Forms.LinkLabel
    Friend WithEvents llblInfo2 As System.Windows.Forms.LinkLabel
    Friend WithEvents lblInfo1 As System.Windows.Forms.Label
    Friend WithEvents Version As System.Windows.Forms.Label
    Friend WithEvents Copyright As System.Windows.Forms.Label
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents lblInfo3 As System.Windows.Forms.Label
    Friend WithEvents llblInfo4 As System.Windows.Forms.LinkLabel

End Class

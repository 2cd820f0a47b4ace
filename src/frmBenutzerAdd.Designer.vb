<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBenutzerAdd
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBenutzerAdd))
        Me.lbl_adduserpassword = New System.Windows.Forms.Label()
        Me.lbl_addusername = New System.Windows.Forms.Label()
        Me.tbpassword = New System.Windows.Forms.TextBox()
        Me.tbusername = New System.Windows.Forms.TextBox()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnok = New System.Windows.Forms.Button()
        Me.tbfax = New System.Windows.Forms.TextBox()
        Me.lbl_benfax = New System.Windows.Forms.Label()
        Me.tbtel = New System.Windows.Forms.TextBox()
        Me.lbl_bentel = New System.Windows.Forms.Label()
        Me.tbemail = New System.Windows.Forms.TextBox()
        Me.lbl_benemail = New System.Windows.Forms.Label()
        Me.tbnachname = New System.Windows.Forms.TextBox()
        Me.lbl_bennachname = New System.Windows.Forms.Label()
        Me.tbvorname = New System.Windows.Forms.TextBox()
        Me.lbl_benvorname = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'lbl_adduserpassword
        '
        Me.lbl_adduserpassword.Location = New System.Drawing.Point(11, 38)
        Me.lbl_adduserpassword.Name = "lbl_adduserpassword"
        Me.lbl_adduserpassword.Size = New System.Drawing.Size(104, 13)
        Me.lbl_adduserpassword.TabIndex = 26
        Me.lbl_adduserpassword.Tag = ""
        Me.lbl_adduserpassword.Text = "lbl_adduserpassword"
        '
        'lbl_addusername
        '
        Me.lbl_addusername.Location = New System.Drawing.Point(11, 12)
        Me.lbl_addusername.Name = "lbl_addusername"
        Me.lbl_addusername.Size = New System.Drawing.Size(104, 13)
        Me.lbl_addusername.TabIndex = 25
        Me.lbl_addusername.Tag = ""
        Me.lbl_addusername.Text = "lbl_addusername"
        '
        'tbpassword
        '
        Me.tbpassword.BackColor = System.Drawing.Color.LightYellow
        Me.tbpassword.Location = New System.Drawing.Point(122, 38)
        Me.tbpassword.Name = "tbpassword"
        Me.tbpassword.Size = New System.Drawing.Size(286, 20)
        Me.tbpassword.TabIndex = 1
        '
        'tbusername
        '
        Me.tbusername.BackColor = System.Drawing.Color.LightYellow
        Me.tbusername.Location = New System.Drawing.Point(122, 12)
        Me.tbusername.Name = "tbusername"
        Me.tbusername.Size = New System.Drawing.Size(286, 20)
        Me.tbusername.TabIndex = 0
        '
        'btnexit
        '
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(319, 228)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 8
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(224, 228)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 7
        Me.btnok.UseVisualStyleBackColor = True
        '
        'tbfax
        '
        Me.tbfax.Location = New System.Drawing.Point(122, 188)
        Me.tbfax.Name = "tbfax"
        Me.tbfax.Size = New System.Drawing.Size(286, 20)
        Me.tbfax.TabIndex = 6
        '
        'lbl_benfax
        '
        Me.lbl_benfax.Location = New System.Drawing.Point(14, 191)
        Me.lbl_benfax.Name = "lbl_benfax"
        Me.lbl_benfax.Size = New System.Drawing.Size(101, 13)
        Me.lbl_benfax.TabIndex = 47
        '
        'tbtel
        '
        Me.tbtel.Location = New System.Drawing.Point(122, 162)
        Me.tbtel.Name = "tbtel"
        Me.tbtel.Size = New System.Drawing.Size(286, 20)
        Me.tbtel.TabIndex = 5
        '
        'lbl_bentel
        '
        Me.lbl_bentel.Location = New System.Drawing.Point(14, 165)
        Me.lbl_bentel.Name = "lbl_bentel"
        Me.lbl_bentel.Size = New System.Drawing.Size(101, 13)
        Me.lbl_bentel.TabIndex = 46
        '
        'tbemail
        '
        Me.tbemail.Location = New System.Drawing.Point(122, 136)
        Me.tbemail.Name = "tbemail"
        Me.tbemail.Size = New System.Drawing.Size(286, 20)
        Me.tbemail.TabIndex = 4
        '
        'lbl_benemail
        '
        Me.lbl_benemail.Location = New System.Drawing.Point(14, 139)
        Me.lbl_benemail.Name = "lbl_benemail"
        Me.lbl_benemail.Size = New System.Drawing.Size(101, 13)
        Me.lbl_benemail.TabIndex = 45
        '
        'tbnachname
        '
        Me.tbnachname.Location = New System.Drawing.Point(122, 110)
        Me.tbnachname.Name = "tbnachname"
        Me.tbnachname.Size = New System.Drawing.Size(286, 20)
        Me.tbnachname.TabIndex = 3
        '
        'lbl_bennachname
        '
        Me.lbl_bennachname.Location = New System.Drawing.Point(14, 113)
        Me.lbl_bennachname.Name = "lbl_bennachname"
        Me.lbl_bennachname.Size = New System.Drawing.Size(101, 13)
        Me.lbl_bennachname.TabIndex = 51
        '
        'tbvorname
        '
        Me.tbvorname.Location = New System.Drawing.Point(122, 84)
        Me.tbvorname.Name = "tbvorname"
        Me.tbvorname.Size = New System.Drawing.Size(286, 20)
        Me.tbvorname.TabIndex = 2
        '
        'lbl_benvorname
        '
        Me.lbl_benvorname.Location = New System.Drawing.Point(14, 87)
        Me.lbl_benvorname.Name = "lbl_benvorname"
        Me.lbl_benvorname.Size = New System.Drawing.Size(101, 13)
        Me.lbl_benvorname.TabIndex = 50
        '
        'frmBenutzerAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 288)
        Me.Controls.Add(Me.tbnachname)
        Me.Controls.Add(Me.lbl_bennachname)
        Me.Controls.Add(Me.tbvorname)
        Me.Controls.Add(Me.lbl_benvorname)
        Me.Controls.Add(Me.tbfax)
        Me.Controls.Add(Me.lbl_benfax)
        Me.Controls.Add(Me.tbtel)
        Me.Controls.Add(Me.lbl_bentel)
        Me.Controls.Add(Me.tbemail)
        Me.Controls.Add(Me.lbl_benemail)
        Me.Controls.Add(Me.btnexit)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.lbl_adduserpassword)
        Me.Controls.Add(Me.lbl_addusername)
        Me.Controls.Add(Me.tbpassword)
        Me.Controls.Add(Me.tbusername)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBenutzerAdd"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmBenutzerAdd"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbl_adduserpassword As System.Windows.Forms.Label
    Friend WithEvents lbl_addusername As System.Windows.Forms.Label
    Friend WithEvents tbpassword As System.Windows.Forms.TextBox
    Friend WithEvents tbusername As System.Windows.Forms.TextBox
    Friend WithEvents btnexit As System.Windows.Forms.Button
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents tbfax As System.Windows.Forms.TextBox
    Friend WithEvents lbl_benfax As System.Windows.Forms.Label
    Friend WithEvents tbtel As System.Windows.Forms.TextBox
    Friend WithEvents lbl_bentel As System.Windows.Forms.Label
    Friend WithEvents tbemail As System.Windows.Forms.TextBox
    Friend WithEvents lbl_benemail As System.Windows.Forms.Label
    Friend WithEvents tbnachname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_bennachname As System.Windows.Forms.Label
    Friend WithEvents tbvorname As System.Windows.Forms.TextBox
    Friend WithEvents lbl_benvorname As System.Windows.Forms.Label
End Class

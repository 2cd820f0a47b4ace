<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTauschpartner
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTauschpartner))
        Me.tbkurzbez = New System.Windows.Forms.TextBox()
        Me.lbl_shortname = New System.Windows.Forms.Label()
        Me.lbl_name1 = New System.Windows.Forms.Label()
        Me.tbbez1 = New System.Windows.Forms.TextBox()
        Me.lbl_name2 = New System.Windows.Forms.Label()
        Me.tbbez2 = New System.Windows.Forms.TextBox()
        Me.lbl_street = New System.Windows.Forms.Label()
        Me.tbstrasse = New System.Windows.Forms.TextBox()
        Me.lbl_country_zipcode_city = New System.Windows.Forms.Label()
        Me.tbort = New System.Windows.Forms.TextBox()
        Me.tbplz = New System.Windows.Forms.TextBox()
        Me.tbland = New System.Windows.Forms.TextBox()
        Me.tabTexte = New System.Windows.Forms.TabControl()
        Me._textinfo = New System.Windows.Forms.TabPage()
        Me.tbInfotext = New System.Windows.Forms.TextBox()
        Me._textquittung = New System.Windows.Forms.TabPage()
        Me.tbTauschbeleg = New System.Windows.Forms.TextBox()
        Me._textextern = New System.Windows.Forms.TabPage()
        Me.tbAuswertung = New System.Windows.Forms.TextBox()
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnok = New System.Windows.Forms.Button()
        Me.cb_standardpartner = New System.Windows.Forms.CheckBox()
        Me.lbl_creator = New System.Windows.Forms.Label()
        Me.lbl_editor = New System.Windows.Forms.Label()
        Me.lbl_creatorinfo = New System.Windows.Forms.Label()
        Me.lbl_editorinfo = New System.Windows.Forms.Label()
        Me.cb_inactive = New System.Windows.Forms.CheckBox()
        Me.btnkill = New System.Windows.Forms.Button()
        Me.btngrouptp = New System.Windows.Forms.Button()
        Me.lbl_email = New System.Windows.Forms.Label()
        Me.tbemail = New System.Windows.Forms.TextBox()
        Me.tbtel = New System.Windows.Forms.TextBox()
        Me.lbl_tel = New System.Windows.Forms.Label()
        Me.tbfax = New System.Windows.Forms.TextBox()
        Me.lbl_fax = New System.Windows.Forms.Label()
        Me.tabTexte.SuspendLayout()
        Me._textinfo.SuspendLayout()
        Me._textquittung.SuspendLayout()
        Me._textextern.SuspendLayout()
        Me.SuspendLayout()
        '
        'tbkurzbez
        '
        Me.tbkurzbez.BackColor = System.Drawing.Color.LightYellow
        Me.tbkurzbez.Location = New System.Drawing.Point(205, 63)
        Me.tbkurzbez.Name = "tbkurzbez"
        Me.tbkurzbez.Size = New System.Drawing.Size(288, 20)
        Me.tbkurzbez.TabIndex = 0
        '
        'lbl_shortname
        '
        Me.lbl_shortname.Location = New System.Drawing.Point(12, 66)
        Me.lbl_shortname.Name = "lbl_shortname"
        Me.lbl_shortname.Size = New System.Drawing.Size(187, 17)
        Me.lbl_shortname.TabIndex = 1
        '
        'lbl_name1
        '
        Me.lbl_name1.Location = New System.Drawing.Point(12, 92)
        Me.lbl_name1.Name = "lbl_name1"
        Me.lbl_name1.Size = New System.Drawing.Size(187, 13)
        Me.lbl_name1.TabIndex = 3
        '
        'tbbez1
        '
        Me.tbbez1.BackColor = System.Drawing.Color.LightYellow
        Me.tbbez1.Location = New System.Drawing.Point(205, 89)
        Me.tbbez1.Name = "tbbez1"
        Me.tbbez1.Size = New System.Drawing.Size(288, 20)
        Me.tbbez1.TabIndex = 1
        '
        'lbl_name2
        '
        Me.lbl_name2.Location = New System.Drawing.Point(12, 118)
        Me.lbl_name2.Name = "lbl_name2"
        Me.lbl_name2.Size = New System.Drawing.Size(187, 13)
        Me.lbl_name2.TabIndex = 5
        '
        'tbbez2
        '
        Me.tbbez2.Location = New System.Drawing.Point(205, 115)
        Me.tbbez2.Name = "tbbez2"
        Me.tbbez2.Size = New System.Drawing.Size(288, 20)
        Me.tbbez2.TabIndex = 2
        '
        'lbl_street
        '
        Me.lbl_street.Location = New System.Drawing.Point(12, 144)
        Me.lbl_street.Name = "lbl_street"
        Me.lbl_street.Size = New System.Drawing.Size(187, 13)
        Me.lbl_street.TabIndex = 7
        '
        'tbstrasse
        '
        Me.tbstrasse.Location = New System.Drawing.Point(205, 141)
        Me.tbstrasse.Name = "tbstrasse"
        Me.tbstrasse.Size = New System.Drawing.Size(288, 20)
        Me.tbstrasse.TabIndex = 3
        '
        'lbl_country_zipcode_city
        '
        Me.lbl_country_zipcode_city.Location = New System.Drawing.Point(12, 170)
        Me.lbl_country_zipcode_city.Name = "lbl_country_zipcode_city"
        Me.lbl_country_zipcode_city.Size = New System.Drawing.Size(187, 13)
        Me.lbl_country_zipcode_city.TabIndex = 9
        '
        'tbort
        '
        Me.tbort.Location = New System.Drawing.Point(298, 167)
        Me.tbort.Name = "tbort"
        Me.tbort.Size = New System.Drawing.Size(195, 20)
        Me.tbort.TabIndex = 6
        '
        'tbplz
        '
        Me.tbplz.Location = New System.Drawing.Point(239, 167)
        Me.tbplz.Name = "tbplz"
        Me.tbplz.Size = New System.Drawing.Size(53, 20)
        Me.tbplz.TabIndex = 5
        '
        'tbland
        '
        Me.tbland.Location = New System.Drawing.Point(205, 167)
        Me.tbland.Name = "tbland"
        Me.tbland.Size = New System.Drawing.Size(28, 20)
        Me.tbland.TabIndex = 4
        '
        'tabTexte
        '
        Me.tabTexte.Controls.Add(Me._textinfo)
        Me.tabTexte.Controls.Add(Me._textquittung)
        Me.tabTexte.Controls.Add(Me._textextern)
        Me.tabTexte.Location = New System.Drawing.Point(12, 334)
        Me.tabTexte.Name = "tabTexte"
        Me.tabTexte.SelectedIndex = 0
        Me.tabTexte.Size = New System.Drawing.Size(490, 171)
        Me.tabTexte.TabIndex = 12
        '
        '_textinfo
        '
        Me._textinfo.Controls.Add(Me.tbInfotext)
        Me._textinfo.Location = New System.Drawing.Point(4, 22)
        Me._textinfo.Name = "_textinfo"
        Me._textinfo.Padding = New System.Windows.Forms.Padding(3)
        Me._textinfo.Size = New System.Drawing.Size(482, 145)
        Me._textinfo.TabIndex = 0
        Me._textinfo.Text = "_textinfo"
        Me._textinfo.UseVisualStyleBackColor = True
        '
        'tbInfotext
        '
        Me.tbInfotext.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbInfotext.Location = New System.Drawing.Point(3, 3)
        Me.tbInfotext.Multiline = True
        Me.tbInfotext.Name = "tbInfotext"
        Me.tbInfotext.Size = New System.Drawing.Size(476, 139)
        Me.tbInfotext.TabIndex = 0
        '
        '_textquittung
        '
        Me._textquittung.Controls.Add(Me.tbTauschbeleg)
        Me._textquittung.Location = New System.Drawing.Point(4, 22)
        Me._textquittung.Name = "_textquittung"
        Me._textquittung.Padding = New System.Windows.Forms.Padding(3)
        Me._textquittung.Size = New System.Drawing.Size(482, 145)
        Me._textquittung.TabIndex = 1
        Me._textquittung.Text = "_textquittung"
        Me._textquittung.UseVisualStyleBackColor = True
        '
        'tbTauschbeleg
        '
        Me.tbTauschbeleg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbTauschbeleg.Location = New System.Drawing.Point(3, 3)
        Me.tbTauschbeleg.Multiline = True
        Me.tbTauschbeleg.Name = "tbTauschbeleg"
        Me.tbTauschbeleg.Size = New System.Drawing.Size(476, 139)
        Me.tbTauschbeleg.TabIndex = 0
        '
        '_textextern
        '
        Me._textextern.Controls.Add(Me.tbAuswertung)
        Me._textextern.Location = New System.Drawing.Point(4, 22)
        Me._textextern.Name = "_textextern"
        Me._textextern.Padding = New System.Windows.Forms.Padding(3)
        Me._textextern.Size = New System.Drawing.Size(482, 145)
        Me._textextern.TabIndex = 2
        Me._textextern.Text = "_textextern"
        Me._textextern.UseVisualStyleBackColor = True
        '
        'tbAuswertung
        '
        Me.tbAuswertung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbAuswertung.Location = New System.Drawing.Point(3, 3)
        Me.tbAuswertung.Multiline = True
        Me.tbAuswertung.Name = "tbAuswertung"
        Me.tbAuswertung.Size = New System.Drawing.Size(476, 139)
        Me.tbAuswertung.TabIndex = 0
        '
        'btnexit
        '
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(413, 511)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 16
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(318, 511)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 15
        Me.btnok.UseVisualStyleBackColor = True
        '
        'cb_standardpartner
        '
        Me.cb_standardpartner.AutoSize = True
        Me.cb_standardpartner.Image = My.Resources.Resources.pin
        Me.cb_standardpartner.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cb_standardpartner.Location = New System.Drawing.Point(15, 278)
        Me.cb_standardpartner.MinimumSize = New System.Drawing.Size(0, 25)
        Me.cb_standardpartner.Name = "cb_standardpartner"
        Me.cb_standardpartner.Size = New System.Drawing.Size(134, 25)
        Me.cb_standardpartner.TabIndex = 10
        Me.cb_standardpartner.Text = "cb_standardpartner"
        Me.cb_standardpartner.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cb_standardpartner.UseVisualStyleBackColor = True
        '
        'lbl_creator
        '
        Me.lbl_creator.Location = New System.Drawing.Point(12, 9)
        Me.lbl_creator.Name = "lbl_creator"
        Me.lbl_creator.Size = New System.Drawing.Size(184, 20)
        Me.lbl_creator.TabIndex = 25
        Me.lbl_creator.Text = "lbl_creator"
        '
        'lbl_editor
        '
        Me.lbl_editor.Location = New System.Drawing.Point(12, 35)
        Me.lbl_editor.Name = "lbl_editor"
        Me.lbl_editor.Size = New System.Drawing.Size(184, 16)
        Me.lbl_editor.TabIndex = 26
        Me.lbl_editor.Text = "lbl_editor"
        '
        'lbl_creatorinfo
        '
        Me.lbl_creatorinfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_creatorinfo.Location = New System.Drawing.Point(205, 9)
        Me.lbl_creatorinfo.Name = "lbl_creatorinfo"
        Me.lbl_creatorinfo.Size = New System.Drawing.Size(289, 17)
        Me.lbl_creatorinfo.TabIndex = 27
        Me.lbl_creatorinfo.Text = "lbl_creatorinfo"
        '
        'lbl_editorinfo
        '
        Me.lbl_editorinfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_editorinfo.Location = New System.Drawing.Point(205, 35)
        Me.lbl_editorinfo.Name = "lbl_editorinfo"
        Me.lbl_editorinfo.Size = New System.Drawing.Size(289, 17)
        Me.lbl_editorinfo.TabIndex = 28
        Me.lbl_editorinfo.Text = "lbl_editorinfo"
        '
        'cb_inactive
        '
        Me.cb_inactive.AutoSize = True
        Me.cb_inactive.Location = New System.Drawing.Point(15, 309)
        Me.cb_inactive.Name = "cb_inactive"
        Me.cb_inactive.Size = New System.Drawing.Size(81, 17)
        Me.cb_inactive.TabIndex = 11
        Me.cb_inactive.Text = "cb_inactive"
        Me.cb_inactive.UseVisualStyleBackColor = True
        '
        'btnkill
        '
        Me.btnkill.Image = My.Resources.Resources.bin
        Me.btnkill.Location = New System.Drawing.Point(206, 528)
        Me.btnkill.Name = "btnkill"
        Me.btnkill.Size = New System.Drawing.Size(70, 29)
        Me.btnkill.TabIndex = 14
        Me.btnkill.UseVisualStyleBackColor = True
        '
        'btngrouptp
        '
        Me.btngrouptp.Image = My.Resources.Resources.paper_clip
        Me.btngrouptp.Location = New System.Drawing.Point(12, 528)
        Me.btngrouptp.Name = "btngrouptp"
        Me.btngrouptp.Size = New System.Drawing.Size(70, 29)
        Me.btngrouptp.TabIndex = 13
        Me.btngrouptp.UseVisualStyleBackColor = True
        '
        'lbl_email
        '
        Me.lbl_email.Location = New System.Drawing.Point(12, 195)
        Me.lbl_email.Name = "lbl_email"
        Me.lbl_email.Size = New System.Drawing.Size(187, 13)
        Me.lbl_email.TabIndex = 37
        '
        'tbemail
        '
        Me.tbemail.Location = New System.Drawing.Point(205, 193)
        Me.tbemail.Name = "tbemail"
        Me.tbemail.Size = New System.Drawing.Size(288, 20)
        Me.tbemail.TabIndex = 7
        '
        'tbtel
        '
        Me.tbtel.Location = New System.Drawing.Point(205, 219)
        Me.tbtel.Name = "tbtel"
        Me.tbtel.Size = New System.Drawing.Size(288, 20)
        Me.tbtel.TabIndex = 8
        '
        'lbl_tel
        '
        Me.lbl_tel.Location = New System.Drawing.Point(12, 221)
        Me.lbl_tel.Name = "lbl_tel"
        Me.lbl_tel.Size = New System.Drawing.Size(187, 13)
        Me.lbl_tel.TabIndex = 39
        '
        'tbfax
        '
        Me.tbfax.Location = New System.Drawing.Point(205, 245)
        Me.tbfax.Name = "tbfax"
        Me.tbfax.Size = New System.Drawing.Size(288, 20)
        Me.tbfax.TabIndex = 9
        '
        'lbl_fax
        '
        Me.lbl_fax.Location = New System.Drawing.Point(12, 247)
        Me.lbl_fax.Name = "lbl_fax"
        Me.lbl_fax.Size = New System.Drawing.Size(187, 13)
        Me.lbl_fax.TabIndex = 41
        '
        'frmTauschpartner
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(518, 575)
        Me.Controls.Add(Me.tbfax)
        Me.Controls.Add(Me.lbl_fax)
        Me.Controls.Add(Me.tbtel)
        Me.Controls.Add(Me.lbl_tel)
        Me.Controls.Add(Me.tbemail)
        Me.Controls.Add(Me.lbl_email)
        Me.Controls.Add(Me.btngrouptp)
        Me.Controls.Add(Me.btnkill)
        Me.Controls.Add(Me.cb_inactive)
        Me.Controls.Add(Me.lbl_editorinfo)
        Me.Controls.Add(Me.lbl_creatorinfo)
        Me.Controls.Add(Me.lbl_editor)
        Me.Controls.Add(Me.lbl_creator)
        Me.Controls.Add(Me.cb_standardpartner)
        Me.Controls.Add(Me.btnexit)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.tabTexte)
        Me.Controls.Add(Me.tbland)
        Me.Controls.Add(Me.tbplz)
        Me.Controls.Add(Me.lbl_country_zipcode_city)
        Me.Controls.Add(Me.tbort)
        Me.Controls.Add(Me.lbl_street)
        Me.Controls.Add(Me.tbstrasse)
        Me.Controls.Add(Me.lbl_name2)
        Me.Controls.Add(Me.tbbez2)
        Me.Controls.Add(Me.lbl_name1)
        Me.Controls.Add(Me.tbbez1)
        Me.Controls.Add(Me.lbl_shortname)
        Me.Controls.Add(Me.tbkurzbez)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTauschpartner"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmTauschpartner"
        Me.tabTexte.ResumeLayout(False)
        Me._textinfo.ResumeLayout(False)
        Me._textinfo.PerformLayout()
        Me._textquittung.ResumeLayout(False)
        Me._textquittung.PerformLayout()
        Me._textextern.ResumeLayout(False)
        Me._textextern.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tbkurzbez As System.Windows.Forms.TextBox
    Friend WithEvents lbl_shortname As System.Windows.Forms.Label
    Friend WithEvents lbl_name1 As System.Windows.Forms.Label
    Friend WithEvents tbbez1 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_name2 As System.Windows.Forms.Label
    Friend WithEvents tbbez2 As System.Windows.Forms.TextBox
    Friend WithEvents lbl_street As System.Windows.Forms.Label
    Friend WithEvents tbstrasse As System.Windows.Forms.TextBox
    Friend WithEvents lbl_country_zipcode_city As System.Windows.Forms.Label
    Friend WithEvents tbort As System.Windows.Forms.TextBox
    Friend WithEvents tbplz As System.Windows.Forms.TextBox
    Friend WithEvents tbland As System.Windows.Forms.TextBox
    Friend WithEvents tabTexte As System.Windows.Forms.TabControl
    Friend WithEvents _textinfo As System.Windows.Forms.TabPage
    Friend WithEvents _textquittung As System.Windows.Forms.TabPage
    Friend WithEvents tbInfotext As System.Windows.Forms.TextBox
    Friend WithEvents tbTauschbeleg As System.Windows.Forms.TextBox
    Friend WithEvents _textextern As System.Windows.Forms.TabPage
    Friend WithEvents tbAuswertung As System.Windows.Forms.TextBox
    Friend WithEvents btnexit As System.Windows.Forms.Button
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents cb_standardpartner As System.Windows.Forms.CheckBox
    Friend WithEvents lbl_creator As System.Windows.Forms.Label
    Friend WithEvents lbl_editor As System.Windows.Forms.Label
    Friend WithEvents lbl_creatorinfo As System.Windows.Forms.Label
    Friend WithEvents lbl_editorinfo As System.Windows.Forms.Label
    Friend WithEvents cb_inactive As System.Windows.Forms.CheckBox
    Friend WithEvents btnkill As System.Windows.Forms.Button
    Friend WithEvents btngrouptp As System.Windows.Forms.Button
    Friend WithEvents lbl_email As System.Windows.Forms.Label
    Friend WithEvents tbemail As System.Windows.Forms.TextBox
    Friend WithEvents tbtel As System.Windows.Forms.TextBox
    Friend WithEvents lbl_tel As System.Windows.Forms.Label
    Friend WithEvents tbfax As System.Windows.Forms.TextBox
    Friend WithEvents lbl_fax As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLadungstraeger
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLadungstraeger))
        Me.btnexit = New System.Windows.Forms.Button()
        Me.btnok = New System.Windows.Forms.Button()
        Me.tbbez2 = New System.Windows.Forms.TextBox()
        Me.tbbez1 = New System.Windows.Forms.TextBox()
        Me.tbkurzbez = New System.Windows.Forms.TextBox()
        Me.lbl_name2 = New System.Windows.Forms.Label()
        Me.lbl_name1 = New System.Windows.Forms.Label()
        Me.lbl_shortname = New System.Windows.Forms.Label()
        Me.lbl_editorinfo = New System.Windows.Forms.Label()
        Me.lbl_creatorinfo = New System.Windows.Forms.Label()
        Me.lbl_editor = New System.Windows.Forms.Label()
        Me.lbl_creator = New System.Windows.Forms.Label()
        Me.cb_inactive = New System.Windows.Forms.CheckBox()
        Me.btnkill = New System.Windows.Forms.Button()
        Me.btngrouplt = New System.Windows.Forms.Button()
        Me.pb_ltimage = New System.Windows.Forms.PictureBox()
        Me.btnaddltimage = New System.Windows.Forms.Button()
        Me.btnremoveltimage = New System.Windows.Forms.Button()
        Me.lbl_ltimage = New System.Windows.Forms.Label()
        CType(Me.pb_ltimage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnexit
        '
        Me.btnexit.Image = CType(resources.GetObject("btnexit.Image"), System.Drawing.Image)
        Me.btnexit.Location = New System.Drawing.Point(352, 269)
        Me.btnexit.Name = "btnexit"
        Me.btnexit.Size = New System.Drawing.Size(89, 46)
        Me.btnexit.TabIndex = 9
        Me.btnexit.UseVisualStyleBackColor = True
        '
        'btnok
        '
        Me.btnok.Image = CType(resources.GetObject("btnok.Image"), System.Drawing.Image)
        Me.btnok.Location = New System.Drawing.Point(257, 269)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(89, 46)
        Me.btnok.TabIndex = 8
        Me.btnok.UseVisualStyleBackColor = True
        '
        'tbbez2
        '
        Me.tbbez2.Location = New System.Drawing.Point(205, 110)
        Me.tbbez2.Name = "tbbez2"
        Me.tbbez2.Size = New System.Drawing.Size(235, 20)
        Me.tbbez2.TabIndex = 2
        '
        'tbbez1
        '
        Me.tbbez1.BackColor = System.Drawing.Color.LightYellow
        Me.tbbez1.Location = New System.Drawing.Point(205, 84)
        Me.tbbez1.Name = "tbbez1"
        Me.tbbez1.Size = New System.Drawing.Size(235, 20)
        Me.tbbez1.TabIndex = 1
        '
        'tbkurzbez
        '
        Me.tbkurzbez.BackColor = System.Drawing.Color.LightYellow
        Me.tbkurzbez.Location = New System.Drawing.Point(205, 58)
        Me.tbkurzbez.Name = "tbkurzbez"
        Me.tbkurzbez.Size = New System.Drawing.Size(235, 20)
        Me.tbkurzbez.TabIndex = 0
        '
        'lbl_name2
        '
        Me.lbl_name2.Location = New System.Drawing.Point(11, 110)
        Me.lbl_name2.Name = "lbl_name2"
        Me.lbl_name2.Size = New System.Drawing.Size(184, 13)
        Me.lbl_name2.TabIndex = 16
        Me.lbl_name2.Tag = ""
        '
        'lbl_name1
        '
        Me.lbl_name1.Location = New System.Drawing.Point(11, 84)
        Me.lbl_name1.Name = "lbl_name1"
        Me.lbl_name1.Size = New System.Drawing.Size(184, 13)
        Me.lbl_name1.TabIndex = 15
        Me.lbl_name1.Tag = ""
        '
        'lbl_shortname
        '
        Me.lbl_shortname.Location = New System.Drawing.Point(11, 58)
        Me.lbl_shortname.Name = "lbl_shortname"
        Me.lbl_shortname.Size = New System.Drawing.Size(184, 13)
        Me.lbl_shortname.TabIndex = 14
        Me.lbl_shortname.Tag = ""
        '
        'lbl_editorinfo
        '
        Me.lbl_editorinfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_editorinfo.Location = New System.Drawing.Point(205, 35)
        Me.lbl_editorinfo.Name = "lbl_editorinfo"
        Me.lbl_editorinfo.Size = New System.Drawing.Size(235, 17)
        Me.lbl_editorinfo.TabIndex = 13
        Me.lbl_editorinfo.Text = "lbl_editorinfo"
        '
        'lbl_creatorinfo
        '
        Me.lbl_creatorinfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbl_creatorinfo.Location = New System.Drawing.Point(205, 9)
        Me.lbl_creatorinfo.Name = "lbl_creatorinfo"
        Me.lbl_creatorinfo.Size = New System.Drawing.Size(235, 17)
        Me.lbl_creatorinfo.TabIndex = 11
        Me.lbl_creatorinfo.Text = "lbl_creatorinfo"
        '
        'lbl_editor
        '
        Me.lbl_editor.Location = New System.Drawing.Point(12, 35)
        Me.lbl_editor.Name = "lbl_editor"
        Me.lbl_editor.Size = New System.Drawing.Size(184, 16)
        Me.lbl_editor.TabIndex = 12
        Me.lbl_editor.Text = "lbl_editor"
        '
        'lbl_creator
        '
        Me.lbl_creator.Location = New System.Drawing.Point(12, 9)
        Me.lbl_creator.Name = "lbl_creator"
        Me.lbl_creator.Size = New System.Drawing.Size(184, 20)
        Me.lbl_creator.TabIndex = 10
        Me.lbl_creator.Text = "lbl_creator"
        '
        'cb_inactive
        '
        Me.cb_inactive.AutoSize = True
        Me.cb_inactive.Location = New System.Drawing.Point(12, 260)
        Me.cb_inactive.Name = "cb_inactive"
        Me.cb_inactive.Size = New System.Drawing.Size(81, 17)
        Me.cb_inactive.TabIndex = 5
        Me.cb_inactive.Text = "cb_inactive"
        Me.cb_inactive.UseVisualStyleBackColor = True
        '
        'btnkill
        '
        Me.btnkill.Image = My.Resources.Resources.bin
        Me.btnkill.Location = New System.Drawing.Point(165, 286)
        Me.btnkill.Name = "btnkill"
        Me.btnkill.Size = New System.Drawing.Size(70, 29)
        Me.btnkill.TabIndex = 7
        Me.btnkill.UseVisualStyleBackColor = True
        '
        'btngrouplt
        '
        Me.btngrouplt.Image = My.Resources.Resources.paper_clip
        Me.btngrouplt.Location = New System.Drawing.Point(12, 286)
        Me.btngrouplt.Name = "btngrouplt"
        Me.btngrouplt.Size = New System.Drawing.Size(70, 29)
        Me.btngrouplt.TabIndex = 6
        Me.btngrouplt.UseVisualStyleBackColor = True
        '
        'pb_ltimage
        '
        Me.pb_ltimage.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pb_ltimage.Location = New System.Drawing.Point(205, 136)
        Me.pb_ltimage.Name = "pb_ltimage"
        Me.pb_ltimage.Size = New System.Drawing.Size(235, 119)
        Me.pb_ltimage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pb_ltimage.TabIndex = 33
        Me.pb_ltimage.TabStop = False
        '
        'btnaddltimage
        '
        Me.btnaddltimage.Image = My.Resources.Resources.image__plus
        Me.btnaddltimage.Location = New System.Drawing.Point(12, 163)
        Me.btnaddltimage.Name = "btnaddltimage"
        Me.btnaddltimage.Size = New System.Drawing.Size(70, 29)
        Me.btnaddltimage.TabIndex = 3
        Me.btnaddltimage.UseVisualStyleBackColor = True
        '
        'btnremoveltimage
        '
        Me.btnremoveltimage.Image = My.Resources.Resources.image__minus
        Me.btnremoveltimage.Location = New System.Drawing.Point(12, 198)
        Me.btnremoveltimage.Name = "btnremoveltimage"
        Me.btnremoveltimage.Size = New System.Drawing.Size(70, 29)
        Me.btnremoveltimage.TabIndex = 4
        Me.btnremoveltimage.UseVisualStyleBackColor = True
        '
        'lbl_ltimage
        '
        Me.lbl_ltimage.Location = New System.Drawing.Point(9, 136)
        Me.lbl_ltimage.Name = "lbl_ltimage"
        Me.lbl_ltimage.Size = New System.Drawing.Size(184, 13)
        Me.lbl_ltimage.TabIndex = 17
        Me.lbl_ltimage.Tag = ""
        '
        'frmLadungstraeger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(455, 330)
        Me.Controls.Add(Me.pb_ltimage)
        Me.Controls.Add(Me.lbl_ltimage)
        Me.Controls.Add(Me.btnremoveltimage)
        Me.Controls.Add(Me.btnaddltimage)
        Me.Controls.Add(Me.btngrouplt)
        Me.Controls.Add(Me.btnkill)
        Me.Controls.Add(Me.cb_inactive)
        Me.Controls.Add(Me.lbl_editorinfo)
        Me.Controls.Add(Me.lbl_creatorinfo)
        Me.Controls.Add(Me.lbl_editor)
        Me.Controls.Add(Me.lbl_creator)
        Me.Controls.Add(Me.lbl_name2)
        Me.Controls.Add(Me.lbl_name1)
        Me.Controls.Add(Me.lbl_shortname)
        Me.Controls.Add(Me.tbbez2)
        Me.Controls.Add(Me.tbbez1)
        Me.Controls.Add(Me.tbkurzbez)
        Me.Controls.Add(Me.btnexit)
        Me.Controls.Add(Me.btnok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLadungstraeger"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmLadungstraeger"
        CType(Me.pb_ltimage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnexit As System.Windows.Forms.Button
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents tbbez2 As System.Windows.Forms.TextBox
    Friend WithEvents tbbez1 As System.Windows.Forms.TextBox
    Friend WithEvents tbkurzbez As System.Windows.Forms.TextBox
    Friend WithEvents lbl_name2 As System.Windows.Forms.Label
    Friend WithEvents lbl_name1 As System.Windows.Forms.Label
    Friend WithEvents lbl_shortname As System.Windows.Forms.Label
    Friend WithEvents lbl_editorinfo As System.Windows.Forms.Label
    Friend WithEvents lbl_creatorinfo As System.Windows.Forms.Label
    Friend WithEvents lbl_editor As System.Windows.Forms.Label
    Friend WithEvents lbl_creator As System.Windows.Forms.Label
    Friend WithEvents cb_inactive As System.Windows.Forms.CheckBox
    Friend WithEvents btnkill As System.Windows.Forms.Button
    Friend WithEvents btngrouplt As System.Windows.Forms.Button
    Friend WithEvents pb_ltimage As System.Windows.Forms.PictureBox
    Friend WithEvents btnaddltimage As System.Windows.Forms.Button
    Friend WithEvents btnremoveltimage As System.Windows.Forms.Button
    Friend WithEvents lbl_ltimage As System.Windows.Forms.Label
End Class

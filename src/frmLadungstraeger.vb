' Edits one load-carrier record held in LT, which the caller must assign before the form loads.
' Load binds three text boxes to LT so that typing writes straight into it, then fills the audit
' labels, the inactive flag and the picture. OK validates, copies the checkbox into LT and saves
' with Update. Delete sets killed and saves the same way. Pictures are shrunk, stored in LT as
' base64 JPEG text and decoded back for display.
Imports System.IO
Public Class frmLadungstraeger
    Public LT As clsLadungstraeger

    Private Sub frmLadungstraeger_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)

        'Databinding zur Textbox herstellen
        tbkurzbez.DataBindings.Add("Text", LT, "kurzbez", True, DataSourceUpdateMode.OnPropertyChanged)
        tbbez1.DataBindings.Add("Text", LT, "bez1", True, DataSourceUpdateMode.OnPropertyChanged)
        tbbez2.DataBindings.Add("Text", LT, "bez2", True, DataSourceUpdateMode.OnPropertyChanged)


        'Wenn der Ladungsträger bereits angelegt ist, dann lese die Daten und zeige sie an
        If LT.key <> 0 Then
            btnkill.Visible = True
            lbl_creatorinfo.Text = LT.create_user & "/" & GetDateFromTimestamp(LT.create_time)
            lbl_editorinfo.Text = LT.edit_user & "/" & GetDateFromTimestamp(LT.edit_time)
            cb_inactive.Checked = LT.inaktiv
        Else
            btnkill.Visible = False
            lbl_creatorinfo.Text = ""
            lbl_editorinfo.Text = ""
        End If
        If LT.image <> "" Then

            Dim imageConverter As New System.Drawing.ImageConverter()

            ' LT.image holds base64 text of the picture bytes, and ImageConverter turns the
            ' decoded byte array back into an Image.
            Me.pb_ltimage.Image = DirectCast(imageConverter.ConvertFrom(System.Convert.FromBase64String(LT.image)), Image)
        End If

    End Sub
    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click

        'Prüfungen durchführen
        If LT.IsLTValid() = False Then
            MessageBox.Show(ml.getML("message065"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        ' The checkbox is not data-bound, so its state reaches LT only here, after validation has
        ' passed.
        LT.inaktiv = cb_inactive.Checked
        'Daten speichern
        If LT.Update = False Then
            MessageBox.Show(ml.getML("message006"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If


        Me.Close()
    End Sub
    Private Sub btnExit_Click(sender As System.Object, e As System.EventArgs) Handles btnexit.Click
        'Daten verwerfen
        Me.Close()
    End Sub

    Private Sub btn_kill_Click(sender As System.Object, e As System.EventArgs) Handles btnkill.Click
        If CheckRight(rightGroups.rightGroupPalett, rights.rightKill, True) = False Then Exit Sub
        ' With Yes/No buttons, anything but No confirms. The record is only flagged as killed and
        ' saved through the same Update call as an edit.
        If MessageBox.Show(ml.getML("message015"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.No Then
            LT.killed = True
            If LT.Update = False Then
                ' The flag is reset after a failed save so that LT, which stays open in the form,
                ' is not left marked as killed.
                LT.killed = False
                MessageBox.Show(ml.getML("message006"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btngrouplt_Click(sender As System.Object, e As System.EventArgs) Handles btngrouplt.Click
        If CheckRight(rightGroups.rightGroupGruppenelemente, rights.rightAccess, True) = False Then Exit Sub
        frmGruppen.InfoText = LT.kurzbez & vbNewLine & LT.bez1
        ' The group dialog works on a clone, so cancelling leaves LT.Groups untouched, and only OK
        ' copies the edited set back.
        frmGruppen.INGroups = LT.Groups.Clone

        If frmGruppen.ShowDialog(Me) = DialogResult.OK Then
            LT.Groups = frmGruppen.INGroups.Clone
        End If
        frmGruppen = Nothing
    End Sub


    Private Sub btnaddltimage_Click(sender As System.Object, e As System.EventArgs) Handles btnaddltimage.Click
        Dim ofd As New OpenFileDialog

        ofd.FileName = ""
        ofd.Filter = "Pictures|*.bmp;*.jpg;*.png;*.tif"
        ofd.Multiselect = False
        ofd.ShowDialog()
        ' Cancelling the dialog leaves FileName empty, which ends the handler here.
        If ofd.FileName = "" Then Return

        Dim i As Image = Image.FromFile(ofd.FileName)
        Dim resizedImg As Image = Nothing
        Try
            ' The picture is reduced toward 250x250 before it is encoded, which keeps the base64
            ' text stored in LT small.
            resizedImg = ResizeImage(i, New Size(250, 250), True)

            Dim Memstream As New MemoryStream
            resizedImg.Save(Memstream, Imaging.ImageFormat.Jpeg)

            'base64-Version erstellen
            LT.image = Convert.ToBase64String(Memstream.ToArray)

            Dim imageConverter As New System.Drawing.ImageConverter()

            Me.pb_ltimage.Image = DirectCast(imageConverter.ConvertFrom(System.Convert.FromBase64String(LT.image)), Image)

            ofd = Nothing
        Finally
            ' Both bitmaps are disposed even if encoding fails. The picture box holds its own
            ' decoded copy, so its display is unaffected.
            If resizedImg IsNot Nothing Then resizedImg.Dispose()
            i.Dispose()
        End Try

    End Sub

    Private Sub btnremoveltimage_Click(sender As System.Object, e As System.EventArgs) Handles btnremoveltimage.Click
        ' In Visual Basic, Nothing compares equal to "", so a reload treats a removed picture the
        ' same as a missing one.
        LT.image = Nothing
        Me.pb_ltimage.Image = Nothing

    End Sub
End Class

''' <summary>
''' Edits one trading-partner record held in TP, which the caller must assign before the form loads.
''' On load, the text boxes are bound two-way to TP's properties. The checkboxes, the delete button
''' and the audit labels are then set according to whether TP has a nonzero key. OK validates and
''' saves TP, then adjusts the standard key in Database. Delete marks TP as killed, saves it and
''' clears any Database keys that point to it. The group button edits a clone of TP's groups and
''' copies it back only on OK.
''' </summary>
Public Class frmTauschpartner

#Region " Private Variables "

    ''' <summary>
    ''' Record being edited. Load binds to it and reads its key, so it must be set before the form
    ''' is shown.
    ''' </summary>
    Public TP As clsTauschpartner

#End Region

#Region " Properties, Indexers, Events "

#End Region

#Region " Methods "

#End Region

#Region " Eventhandler "

    Private Sub frmTauschpartner_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ml.Language_Set(Me)

        tabTexte.SelectedTab = _textinfo

        ' OnPropertyChanged pushes each edit into TP at once, so changes stay in the object even
        ' if the form is closed with the cancel button.
        tbkurzbez.DataBindings.Add("Text", TP, "kurzbez", True, DataSourceUpdateMode.OnPropertyChanged)
        tbbez1.DataBindings.Add("Text", TP, "bez1", True, DataSourceUpdateMode.OnPropertyChanged)
        tbbez2.DataBindings.Add("Text", TP, "bez2", True, DataSourceUpdateMode.OnPropertyChanged)
        tbstrasse.DataBindings.Add("Text", TP, "strasse", True, DataSourceUpdateMode.OnPropertyChanged)
        tbland.DataBindings.Add("Text", TP, "land", True, DataSourceUpdateMode.OnPropertyChanged)
        tbplz.DataBindings.Add("Text", TP, "plz", True, DataSourceUpdateMode.OnPropertyChanged)
        tbort.DataBindings.Add("Text", TP, "ort", True, DataSourceUpdateMode.OnPropertyChanged)
        tbemail.DataBindings.Add("Text", TP, "email", True, DataSourceUpdateMode.OnPropertyChanged)
        tbtel.DataBindings.Add("Text", TP, "tel", True, DataSourceUpdateMode.OnPropertyChanged)
        tbfax.DataBindings.Add("Text", TP, "fax", True, DataSourceUpdateMode.OnPropertyChanged)
        tbInfotext.DataBindings.Add("Text", TP, "text_info", True, DataSourceUpdateMode.OnPropertyChanged)
        tbTauschbeleg.DataBindings.Add("Text", TP, "text_tauschbeleg", True, DataSourceUpdateMode.OnPropertyChanged)
        tbAuswertung.DataBindings.Add("Text", TP, "text_auswertung", True, DataSourceUpdateMode.OnPropertyChanged)

        ' A zero key is handled as a new record here: delete is hidden, and the standard, inactive
        ' and audit fields start empty.
        If TP.key <> 0 Then

            ' Val turns the stored setting into a number. A missing or non-numeric value yields 0,
            ' which can never match here because this branch requires a nonzero key.
            If Val(Database.SystemGetString("mainkey")) = TP.key Then
                cb_standardpartner.Checked = True
            End If
            btnkill.Visible = True

            cb_inactive.Checked = TP.inactive

            lbl_creatorinfo.Text = TP.create_user & "/" & GetDateFromTimestamp(TP.create_time)
            lbl_editorinfo.Text = TP.edit_user & "/" & GetDateFromTimestamp(TP.edit_time)
        Else
            btnkill.Visible = False
            cb_standardpartner.Checked = False
            cb_inactive.Checked = False
            lbl_creatorinfo.Text = ""
            lbl_editorinfo.Text = ""
        End If
    
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click

        If Not TP.IsTPValid() Then
            MessageBox.Show(ml.getML("message065"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The inactive flag has no data binding, so it is copied into TP only when saving.
        TP.inactive = cb_inactive.Checked

        If Not TP.Update Then
            MessageBox.Show(ml.getML("message007"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Checking the box makes this record the standard. Unchecking it clears the standard
            ' only when it currently points to this record, so another partner's standard stays
            ' untouched.
            If cb_standardpartner.Checked Then
                Database.standardmainkey = CInt(TP.key)
            ElseIf TP.key = Database.standardmainkey Then
                Database.standardmainkey = 0
            End If
            Close()
        End If

    End Sub

    Private Sub btnAbbruch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        Close()
    End Sub

    Private Sub btn_kill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnkill.Click

        Dim errormessage As String = ""

        If CheckRight(rightGroups.rightGroupTauschpartner, rights.rightKill, True, errormessage) Then
            If MessageBox.Show(ml.getML("message014"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                Exit Sub
            End If
            ' killed is set before Update and reset if saving fails, so the in-memory record is
            ' not left flagged as deleted.
            TP.killed = True
            If Not TP.Update Then
                TP.killed = False
                MessageBox.Show(ml.getML("message007"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' Both keys are cleared only after the delete has been saved, so Database no longer
            ' refers to the removed record.
            If TP.key = Database.standardmainkey Then
                Database.standardmainkey = 0
            End If

            If TP.key = Database.mainkey Then
                Database.mainkey = 0
            End If

            Close()
        End If

    End Sub

    Private Sub btngrouptp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngrouptp.Click

        Dim errormessage As String = ""

        If CheckRight(rightGroups.rightGroupGruppenelemente, rights.rightAccess, True, errormessage) Then

            frmGruppen.InfoText = TP.kurzbez & vbCrLf & TP.bez1
            ' The dialog works on a clone, so cancelling leaves TP.Groups unchanged. On OK,
            ' another clone of the dialog's result replaces TP's groups.
            frmGruppen.INGroups = TP.Groups.Clone
            If frmGruppen.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                TP.Groups = DirectCast(frmGruppen.INGroups.Clone, clsGrouprelationsForGroups)
            End If

            frmGruppen = Nothing

        End If

    End Sub

#End Region

End Class

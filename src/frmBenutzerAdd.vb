''' <summary>
''' Dialog that edits one user object bound to its text boxes and, on confirmation, writes it into
''' the user collection of the settings form. The caller must set Benutzer before the form loads,
''' because the bindings and every check read it directly. OK checks password length, name length
''' and case-insensitive name uniqueness, then updates the matching entry or appends a new one,
''' refreshes the user tree, flags the settings as changed and closes.
''' </summary>
Public Class frmBenutzerAdd
    Public Benutzer As clsBenutzer
    Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        'Formular entladen
        Me.Close()

    End Sub
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        ' A password of 4 characters is rejected and the dialog stays open.
        If Benutzer.kennwort.Length < 5 Then
            MessageBox.Show(ml.getML("message009"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The name is measured after trimming, so "  a " counts as 1 character and fails.
        If Benutzer.benutzername.Trim.Length < 2 Then
            MessageBox.Show(ml.getML("message010"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        'Verify
        For Each testbenutzer As clsBenutzer In frmEinstellungenDB.tmpEinstellungen.colBenutzer
            ' And binds tighter than Or, so an entry is skipped only when it shares the user's
            ' nonzero key. Editing key 5 skips entry 5 but compares entries 3 and 0; a new user
            ' with key 0 is compared with everything.
            If testbenutzer.key <> Benutzer.key Or testbenutzer.key = 0 And Benutzer.key = 0 Then
                If testbenutzer.benutzername.Trim.ToUpper = Benutzer.benutzername.Trim.ToUpper Then
                    MessageBox.Show(ml.getML("message008"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
        Next

        If Benutzer.key <> 0 Then
            For Each _Benutzer As clsBenutzer In frmEinstellungenDB.tmpEinstellungen.colBenutzer

                If _Benutzer.key = Benutzer.key Then
                    ' An entry matched on key -1 is stored with key 0 afterwards.
                    If Benutzer.key = -1 Then
                        _Benutzer.key = 0
                    End If
                    _Benutzer.kennwort = Benutzer.kennwort
                    _Benutzer.benutzername = Benutzer.benutzername
                    _Benutzer.Vorname = Benutzer.Vorname
                    _Benutzer.Nachname = Benutzer.Nachname
                    _Benutzer.Tel = Benutzer.Tel
                    _Benutzer.Fax = Benutzer.Fax
                    _Benutzer.Email = Benutzer.Email
                    Exit For
                End If
            Next
        Else
            ' Only the add path trims the name; the update path copies it as entered.
            Benutzer.benutzername = Benutzer.benutzername.Trim
            frmEinstellungenDB.tmpEinstellungen.colBenutzer.Add(Benutzer)
        End If

        frmEinstellungenDB.FillUserTreeView(Benutzer.benutzername)
        frmEinstellungenDB.tmpEinstellungen.Changed = True

        Benutzer = Nothing
        Me.Close()
    End Sub

    Private Sub frmBenutzerAdd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)

        ' OnPropertyChanged pushes each keystroke into Benutzer, so the OK checks see the current
        ' text without an explicit read.
        tbusername.DataBindings.Add("Text", Benutzer, "benutzername", True, DataSourceUpdateMode.OnPropertyChanged)

        tbpassword.DataBindings.Add("Text", Benutzer, "kennwort", True, DataSourceUpdateMode.OnPropertyChanged)
        tbvorname.DataBindings.Add("Text", Benutzer, "vorname", True, DataSourceUpdateMode.OnPropertyChanged)
        tbnachname.DataBindings.Add("Text", Benutzer, "nachname", True, DataSourceUpdateMode.OnPropertyChanged)
        tbtel.DataBindings.Add("Text", Benutzer, "tel", True, DataSourceUpdateMode.OnPropertyChanged)
        tbfax.DataBindings.Add("Text", Benutzer, "fax", True, DataSourceUpdateMode.OnPropertyChanged)
        tbemail.DataBindings.Add("Text", Benutzer, "email", True, DataSourceUpdateMode.OnPropertyChanged)


    End Sub

End Class

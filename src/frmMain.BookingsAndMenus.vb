' Main-window actions for bookings, validation, database tools and the partner, load-carrier,
' movement and analysis menus. Each action first checks that a database is connected and that the
' user holds the required right via CheckRight, then hands selected grid keys to a dialog or
' helper. Afterwards it tells the database whether to run its change check (CheckDBchangeState)
' and reloads the grids with RefreshAll. Long database operations switch tmrDBcheck off while they
' run. The dialogs used here (frmBuchung, frmDEMOHinweis, frmEinstellungenDB) are set to Nothing
' after use, so the next access gets a fresh default instance.
Imports Palettenkonto_v3.Allgemein
Imports FastReport.DevComponents.DotNetBar

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Neue Buchung durchführen
    ''' </summary>
    Private Sub Buchung_New()
        'Funktion vorhanden?
        If IsNothing(Database) Then Return

        'Testversion abgelaufen?
        If Not Licence.EndDate = Nothing Then
            ' An EndDate equal to Nothing (the default Date) means no end date, so this comparison
            ' only runs when one is set. For example, an end date of yesterday shows the message
            ' and stops the booking.
            If Now.Date > Licence.EndDate Then
                MessageBox.Show(ml.getML("message022", Licence.EndDate.ToShortDateString), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupTransaction
        ' The new booking needs the create right in the transaction group; CheckRight decides and
        ' the method stops silently when it returns False.
        Dim rRight As rights = rights.rightCreate
        Dim okDB = True
        Dim MissingRight As String = ""

        ' Every permission check in this file follows this same pattern of group, right, okDB and
        ' MissingRight.
        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        ' vTS gets the partner keys of the booking, in the order the bookings below read them:
        ' index 0 is the source partner, index 1 the target, and index 2 the second target of a
        ' chained booking.
        Dim vTS As Integer()
        vTS = Nothing
        Dim Position1 As List(Of Integer)
        Dim Position2 As Integer
        ' Position1 holds the "key" values of all selected partner rows, and Position2 comes from
        ' the single-key overload of GetSelectedKeys on the same grid.
        Position1 = GetSelectedKeys(grdTauschpartner, "key")
        Position2 = GetSelectedKeys(grdTauschpartner, True, "key")

        ' With no main key, exactly two partners must be selected and they become both sides of
        ' the booking. Any other count leaves vTS as Nothing.
        If Database.mainkey = 0 Then
            If Position1.Count = 2 Then
                ReDim vTS(1)
                Array.Copy(Position1.ToArray, vTS, 2)
            End If
        Else
            ' With a main key set, exactly one partner must be selected. The main key is always
            ' the first entry.
            If Position1.Count = 1 Then
                ' With a chain key, three keys are built. For example, mainkey 5, ChainKey 9 and
                ' selected partner 12 give {5, 9, 12}: the first booking goes 5→9 and the second
                ' 5→12.
                If Not Database.ChainKey = 0 Then
                    ReDim vTS(2)
                    vTS(0) = Database.mainkey
                    vTS(1) = Database.ChainKey
                    vTS(2) = Position2
                Else
                    ReDim vTS(1)
                    vTS(0) = Database.mainkey
                    vTS(1) = Position2
                End If
            End If
        End If

        ' If IsDoubleInArray reports True for the keys, vTS is discarded and the same error path
        ' as a wrong selection follows.
        If IsArray(vTS) Then If IsDoubleInArray(vTS) Then vTS = Nothing

        ' Reaching here without an array means the partner selection did not fit any of the cases
        ' above.
        If Not IsArray(vTS) Then
            MessageBox.Show(ml.getML("message001"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        'Testversion?
        If Not Licence.Valid Then
            ' Without a valid licence, all booking headers are counted. Above 100, the demo notice
            ' is shown, but the booking still continues after it closes.
            Dim sSQL As String = "SELECT COUNT(*) FROM bewegungen_kopf"
            Dim anz As Integer = Database.DBSpecial.GetDataset(sSQL, False).Tables("table").Rows(0)(0)
            If anz > 100 Then
                With frmDEMOHinweis
                    .BuchungenCount = anz
                    .ShowDialog(Me)
                End With
                ' Releasing the default instance makes the next demo notice a new form with a
                ' fresh count.
                frmDEMOHinweis = Nothing
            End If
        End If

        'Daten übergeben
        frmBuchung.buchung(0) = New clsBuchung(vTS(0), vTS(1), Now)
        ' Every selected load-carrier row adds one movement to the first booking, taken from that
        ' row's "key" column and given the fixed values shown.
        For i = 0 To grdLadungstraeger.SelectedRows.Count - 1
            frmBuchung.buchung(0).AddBewegung(0, grdLadungstraeger.SelectedRows.Item(i).Cells.Item(grdLadungstraeger.Columns.Item("key").Index).Value, 0, 1, 0, 1, "", 0)
        Next

        ' The second booking only exists when a chain key is active, which is also the only case
        ' where vTS has a third entry.
        If Not Database.ChainKey = 0 Then
            frmBuchung.buchung(1) = New clsBuchung(vTS(0), vTS(2), Now)
        End If

        'Buchungsdialog starten
        frmBuchung.ShowDialog(Me)

        ' The two booking slots are searched for movement keys. Either slot may be Nothing, so
        ' each is checked before use.
        If frmBuchung.BuchungDone = True Then

            Dim SelectionIDs As New List(Of Integer)
            For b = 0 To 1
                If Not IsNothing(frmBuchung.buchung(b)) Then
                    For ib = 0 To frmBuchung.buchung(b).bewegungen.Count - 1
                        SelectionIDs.Add(frmBuchung.buchung(b).bewegungen(ib).bewegung_key)
                    Next
                End If
            Next

            ' When movements were saved, their keys are passed to RefreshAll so the new rows can
            ' be selected after the reload. Otherwise only the change check is requested.
            If SelectionIDs.Count > 0 Then
                Database.CheckDBchangeState(False)
                RefreshAll(0, 0, SelectionIDs, 0)
            Else
                Database.CheckDBchangeState(True)
            End If

            ' The chain key is cleared only after a completed booking, so a cancelled dialog keeps
            ' the chain for the next attempt.
            Database.ChainKey = 0
        Else
            Database.CheckDBchangeState(True)
        End If

        ' The transaction button is refreshed in every case, whether the dialog was completed or
        ' cancelled.
        RefreshTransactButton()

        ' One document browser opens per existing booking. The second window is moved 25 pixels
        ' down and right of the first, so if the first sits at 100/200 the second lands at
        ' 125/225.
        If frmBuchung.OpenDocumentAfterClose = True Then
            Dim newtop As Integer, newleft As Integer

            For inewdoc = 0 To 1
                If Not IsNothing(frmBuchung.buchung(inewdoc)) Then
                    'Dokumentablage anzeigen
                    Dim DocBrowser As New frmDocBrowser
                    DocBrowser.DocType = EnumDoctype.bewegungen
                    DocBrowser.DocKey = frmBuchung.buchung(inewdoc).kopf_key
                    DocBrowser.Show()
                    ' newtop starts at 0, which equals Nothing for Integer, so the first window
                    ' keeps its own position. A previous window whose Top is 0 also gets no
                    ' offset.
                    If Not newtop = Nothing Then
                        DocBrowser.Top = newtop + 25
                        DocBrowser.Left = newleft + 25
                    End If
                    newtop = DocBrowser.Top
                    newleft = DocBrowser.Left
                End If
            Next
        End If

        ' Clearing the bookings and the default dialog instance gives the next call an empty
        ' booking dialog.
        frmBuchung.buchung = Nothing
        frmBuchung = Nothing

    End Sub

    ''' <summary>
    ''' Buchung editieren
    ''' </summary>
    Private Sub Buchung_Edit()

        ' Editing works on the movement grid and needs the edit/delete right in the transaction
        ' group.
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupTransaction
        Dim rRight As rights = rights.rightEditKill
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        Dim Position1 As List(Of Integer)
        Dim Position2 As Integer
        ' Keys come from the "kopf_key" column, so several selected movements of the same booking
        ' header show up in this list together.
        Position1 = GetSelectedKeys(grdKonto, "kopf_key")
        Position2 = GetSelectedKeys(grdKonto, True, "kopf_key")

        ' Editing needs a header key from the single-key overload and no more than one entry in
        ' the list. Otherwise the method stops without a message.
        If Position2 = 0 Or Position1.Count > 1 Then Exit Sub

        'Daten übergeben
        frmBuchung.buchung(0) = New clsBuchung("", Nothing)
        ' Three gates come in order: the booking must load, must not already be locked, and must
        ' be lockable now. Only then is the dialog shown.
        If frmBuchung.buchung(0).Load(Position2) = False Then
            MessageBox.Show(ml.getML("message023"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf frmBuchung.buchung(0).lock = True Then
            MessageBox.Show(ml.getML("message017"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf Not frmBuchung.buchung(0).Locking(True) = True Then
            MessageBox.Show(ml.getML("message018"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            'Buchungsdialog starten
            frmBuchung.ShowDialog(Me)
            ' The lock taken before the dialog is released when the dialog closes, and a change
            ' check is requested after the edit.
            frmBuchung.buchung(0).Locking(False)
            Database.CheckDBchangeState(True)
        End If

        ' This runs after every branch above, including a failed load or lock. The browser uses
        ' the header key of the loaded booking.
        If frmBuchung.OpenDocumentAfterClose = True Then
            'Dokumentablage anzeigen
            Dim DocBrowser As New frmDocBrowser
            DocBrowser.DocType = EnumDoctype.bewegungen
            DocBrowser.DocKey = frmBuchung.buchung(0).kopf_key
            DocBrowser.Show()
        End If

        ' Clearing the bookings and the default dialog instance gives the next call a fresh
        ' booking dialog.
        frmBuchung.buchung = Nothing
        frmBuchung = Nothing

    End Sub

    ''' <summary>
    ''' Validierung sperren
    ''' </summary>
    Private Sub ValidateAdd()
        ' Adding a validation needs the create right in the validation group.
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupValidate
        ' The validate dialog receives the selected movement keys and a new clsValidate before it
        ' opens.
        Dim rRight As rights = rights.rightCreate
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub


        'Daten übergeben
        frmValidate.bewegung_keys = GetSelectedKeys(grdKonto, "key")
        frmValidate.valid = New clsValidate
        ' The grids are reloaded after the dialog closes, whatever the user chose in it, with no
        ' rows passed for selection.
        frmValidate.ShowDialog(Me)

        'Grid neu laden
        Database.CheckDBchangeState(False)
        RefreshAll(0, 0, Nothing, 0)

    End Sub

    ''' <summary>
    ''' Validierung entfernen
    ''' </summary>
    Private Sub ValidateRemove()

        ' Removing a validation needs the delete right in the validation group and opens no
        ' dialog.
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupValidate
        Dim rRight As rights = rights.rightKill
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        'Daten holen 
        Dim validate As New clsValidate
        ' The selected movement keys go straight to ValidateBewegungen on a new clsValidate
        ' instance, and the grids are reloaded afterwards.
        validate.ValidateBewegungen(GetSelectedKeys(grdKonto, "key"))

        'Grid neu laden
        Database.CheckDBchangeState(False)
        RefreshAll(0, 0, Nothing, 0)

    End Sub

    ''' <summary>
    ''' Beenden
    ''' </summary>
    Private Sub MnuexitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnuexitToolStripMenuItem.Click
        'DB schliessen
        SetDbStatus(False)

        'Einstellungen speichern
        My.Settings.Save()

        'Anwendung beenden
        End

    End Sub

    ''' <summary>
    ''' Infobox anzeigen
    ''' </summary>
    Private Sub MnuinfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnuinfoToolStripMenuItem.Click
        ' Showing the control box lets the user close the splash form when it is opened from the
        ' menu as an info box.
        SplashScreen.ControlBox = True
        SplashScreen.ShowDialog()

    End Sub

    ''' <summary>
    ''' Einstellungen anzeigen
    ''' </summary>
    Private Sub mnuSetupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnuSetupToolStripMenuItem.Click
        ' The client settings are opened through EinstellungenClient_Open.
        EinstellungenClient_Open()

    End Sub

    ''' <summary>
    ''' Tip-of-the-day anzeigen
    ''' </summary>
    Private Sub MnutipToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnutipToolStripMenuItem.Click
        ' The tip dialog opens modally.
        frmTip.ShowDialog()

    End Sub

    ''' <summary>
    ''' Hilfe aufrufen
    ''' </summary>
    Private Sub MnuhelpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnuhelpToolStripMenuItem.Click
        ' Help opens from the namespace configured on HelpProvider1.
        Help.ShowHelp(Me, Me.HelpProvider1.HelpNamespace)
    End Sub

#Region "Datenbankfunktionen"

    ''' <summary>
    ''' Datenbankimport von V2 durchführen
    ''' </summary>
    Private Sub Mnudbtoolimportfromv2ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Mnudbtoolimportfromv2ToolStripMenuItem.Click
        ' The old-format import needs two things in order: a source .mdb file, then a new database
        ' created by CreateDatabase as the target.
        Dim newDB As String = ""

        MessageBox.Show(ml.getML("message036"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Backupdatei auswählen
        dlgDBopen.FileName = ""
        dlgDBopen.DefaultExt = ".mdb"
        dlgDBopen.Filter = "Access DB (*.mdb)|*.mdb"
        dlgDBopen.AddExtension = True
        ' If the dialog is cancelled, FileName stays as it was reset above, so the import is
        ' skipped.
        dlgDBopen.ShowDialog()
        newDB = dlgDBopen.FileName

        If Not newDB = "" Then

            MessageBox.Show(ml.getML("message038"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' If no target database can be created, the user is warned and nothing is converted.
            If Not CreateDatabase() Then
                MessageBox.Show(ml.getML("message040"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If

            ' The periodic database check is paused while ConvertDatabase runs and turned back on
            ' afterwards.
            tmrDBcheck.Enabled = False
            ConvertDatabase(newDB, Me)
            tmrDBcheck.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Menü Datenbanktools öfnnen
    ''' </summary>
    Private Sub MnudbtoolsToolStripMenuItem_DropDownOpening(sender As Object, e As EventArgs) Handles MnudbtoolsToolStripMenuItem.DropDownOpening
        ' The dummy-data and refresh entries are only visible while a debugger is attached. They
        ' are re-evaluated each time the tools menu opens.
        MnuCreateDummyDataToolStripMenuItem.Visible = System.Diagnostics.Debugger.IsAttached
        mnudbrefresh.Visible = System.Diagnostics.Debugger.IsAttached

    End Sub

    ''' <summary>
    ''' Datenbankoptionen öffnen
    ''' </summary>
    Private Sub MnudbsetupToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MnudbsetupToolStripMenuItem1.Click

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupDBTools
        ' The database settings need the access right in the DB tools group. This is checked
        ' without first testing for a connection.
        Dim rRight As rights = rights.rightAccess
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        'DBTools öffnen
        frmEinstellungenDB.ShowDialog(Me)

        ' After the dialog closes, the standard main key and the check interval are reloaded from
        ' the database when one is connected, and a change check is requested. Status bar and user
        ' fields are refreshed either way.
        If Not IsNothing(Database) Then
            Database.RefreshStandardmainkey()
            Database.DBcheckIntervall = Database.getDBcheckIntervall()
            Database.CheckDBchangeState(True)
        End If
        frmEinstellungenDB = Nothing

        RefreshStatusBar()
        RefreshUserfields()

    End Sub

    ''' <summary>
    ''' Datenbank komprimieren
    ''' </summary>
    Private Sub MnudbvacuumToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbvacuumToolStripMenuItem.Click

        ' Compacting needs a connection. With other connections open, the user must confirm.
        If IsNothing(Database) Then Exit Sub

        'Weitere Benutzer?
        If Database.CountConnections > 1 AndAlso MessageBox.Show(ml.getML("message057", Database.CountConnections - 1), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub

        ' The wait cursor covers ServiceRun, and the arrow cursor is set again before the
        ' completion message.
        Cursor = Cursors.WaitCursor
        Database.ServiceRun()
        Cursor = Cursors.Arrow

        MessageBox.Show(ml.getML("message058"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Datenbankbackup erstellen
    ''' </summary>
    Private Sub MnudbbackupToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbbackupToolStripMenuItem.Click
        Dim savepath As String
        MessageBox.Show(ml.getML("message048"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Speicherort auswählen
        Dim bfd As New FolderBrowserDialog
        ' A cancelled folder dialog leaves SelectedPath empty and ends in the same warning as a
        ' failed backup.
        bfd.ShowDialog()
        savepath = bfd.SelectedPath.ToString
        If Not savepath = "" Then
            ' BackupDatabase reports success or failure as a Boolean, which chooses between the
            ' success and warning messages.
            If Not BackupDatabase(savepath, Me) Then
                MessageBox.Show(ml.getML("message050"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MessageBox.Show(ml.getML("message049"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            MessageBox.Show(ml.getML("message050"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Datebankbackup zurückspielen
    ''' </summary>
    Private Sub MnudbrestoreToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbrestoreToolStripMenuItem.Click
        Dim newDB As String

        MessageBox.Show(ml.getML("message044"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        'Backupdatei auswählen
        dlgDBopen.FileName = ""
        dlgDBopen.AddExtension = True
        ' Only backup files with this extension are offered for the restore.
        dlgDBopen.DefaultExt = ".pkt3backup"
        dlgDBopen.Filter = "Palettenkonto 3 Backupfile (*.pkt3backup)|*.pkt3backup"
        dlgDBopen.ShowDialog()
        newDB = dlgDBopen.FileName

        ' A cancelled file dialog ends the restore with the failure message.
        If newDB = "" Then
            MessageBox.Show(ml.getML("message047"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        'Datenbank schliessen
        MessageBox.Show(ml.getML("message045"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

        ' A new database is created first as the restore target. If that fails, nothing is
        ' restored.
        If Not CreateDatabase() Then
            MessageBox.Show(ml.getML("message047"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        tmrDBcheck.Enabled = False

        'Datenbank zurückspielen
        If RestoreDatabase(newDB, Me) Then
            SetDbStatus(False)
            MessageBox.Show(ml.getML("message046"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

            SetDbStatus(Autoconnect())
        Else
            'neue Datenbank schliessen
            SetDbStatus(False)
            MessageBox.Show(ml.getML("message047"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Mit Datenbank verbinden
    ''' </summary>
    Private Sub MnudbconnectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbconnectToolStripMenuItem.Click
        ' The database type chosen in the settings decides between picking a SQLite file and
        ' entering PostgreSQL server details.
        Dim dbType As clsDatenbank.DBTypes = GetDBType()

        If dbType = clsDatenbank.DBTypes.SQLite Then

            dlgDBopen.FileName = ""
            dlgDBopen.AddExtension = True
            dlgDBopen.DefaultExt = ".db"
            dlgDBopen.Filter = "SQLite DB (*.db)|*.db"
            dlgDBopen.ShowDialog()

            ' The selected file name goes to ConnectToDatabase as it stands, including after a
            ' cancelled dialog. The server fields stay empty for SQLite.
            SetDbStatus(ConnectToDatabase(dbType, dlgDBopen.FileName, "", "", "", ""))

        ElseIf dbType = clsDatenbank.DBTypes.PostgreSQL Then

            ' The connection only happens when the PostgreSQL dialog returns OK, using the values
            ' held in the application settings.
            If frmDBPostgreSQL.ShowDialog(Me) = DialogResult.OK Then

                Dim DBServer As String = My.Settings.PostgreSQL_server
                Dim DBport As String = My.Settings.PostgreSQL_port
                Dim DBName As String = My.Settings.PostgreSQL_dbname
                Dim DBusername As String = My.Settings.PostgreSQL_username
                ' The stored password passes through CodeString with the flags shown before it is
                ' used for the connection.
                Dim DBpassword As String = CodeString(My.Settings.PostgreSQL_password, False, False, True)
                SetDbStatus(ConnectToDatabase(dbType, DBName, DBServer, DBport, DBusername, DBpassword))

            End If
        End If
    End Sub

    ''' <summary>
    ''' Datenbankserver trennen
    ''' </summary>
    Private Sub MnudbdisconnectToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbdisconnectToolStripMenuItem.Click
        ' SetDbStatus(False) disconnects and updates the window to match.
        SetDbStatus(False)

    End Sub

    ''' <summary>
    ''' Benutzerwechsel durchführen
    ''' </summary>
    Private Sub MnudbuserchangeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbuserchangeToolStripMenuItem.Click
        'Verbindungsdateninformationen sichern
        Dim db_server As String = Database.DBServer
        ' All connection parameters are read from the current Database before the disconnect, so
        ' the same connection can be reopened for a different user.
        Dim db_port As String = Database.DBport
        Dim db_dbname As String = Database.DBName
        Dim db_dbusername As String = Database.DBusername
        Dim db_dbpasswort As String = Database.DBpassword
        Dim db_dbtyp As clsDatenbank.DBTypes = Database.DBType

        'Verbindung trennen
        SetDbStatus(False)

        'Datenbank erneut öffnen/verbinden
        SetDbStatus(ConnectToDatabase(db_dbtyp, db_dbname, db_server, db_port, db_dbusername, db_dbpasswort))

    End Sub

    ''' <summary>
    ''' Testdaten erstellen
    ''' </summary>
    Private Sub MnuCreateDummyDataToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles MnuCreateDummyDataToolStripMenuItem.Click
        ' The prompt repeats until the input is empty, which cancels, or numeric, which starts the
        ' generation. Non-numeric input just asks again.
        If IsNothing(Database) Then Exit Sub
        Do
            Dim input As String = InputBox("Anzahl Datensätze: ", "Dummydaten generieren", "1000")
            If input = "" Then Exit Do
            If IsNumeric(input) = False Then Continue Do

            ' The answer to this question decides whether generateDUMMYdata also creates partners
            ' and load carriers.
            Dim createtptl As Boolean = IIf(MessageBox.Show("TP/LT auch anlegen?", "Dummydaten generieren", MessageBoxButtons.YesNo) = DialogResult.Yes, True, False)

            ' The periodic check is paused during generation. Afterwards the transactions are
            ' reloaded and a change check is requested before the timer restarts.
            tmrDBcheck.Enabled = False
            generateDUMMYdata(createtptl, CLng(input))
            MessageBox.Show("Dummydaten erstellt!")
            RefreshTransactions(Nothing, 0)
            Database.CheckDBchangeState(True)
            tmrDBcheck.Enabled = True
            Exit Do
        Loop

    End Sub

    ''' <summary>
    ''' Datenbank refresch ausführen
    ''' </summary>
    Private Sub mnudbrefresh_Click(sender As Object, e As EventArgs) Handles mnudbrefresh.Click
        ' The result of DBRefresh is shown in the log window together with the database name and
        ' type. The periodic check is paused meanwhile.
        If IsNothing(Database) Then Exit Sub
        tmrDBcheck.Enabled = False
        ShowLogText(Database.DBSpecial.DBRefresh(), Database.DBName, Database.DBType.ToString)
        tmrDBcheck.Enabled = True
    End Sub

    ''' <summary>
    ''' The database menu is prepared each time it opens. User change is only allowed when the
    ''' system value "benutzersteuerung" equals "1".
    ''' </summary>
    Private Sub MnudatabaseToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles MnudatabaseToolStripMenuItem.DropDownOpened
        If Not IsNothing(Database) Then

            'Benutzerwechsel möglich?
            MnudbuserchangeToolStripMenuItem.Enabled = IIf(Database.SystemGetString("benutzersteuerung") = "1", True, False)
        End If

        'DBTools
        Dim VkLinie As String = ""
        ' VkLinie is handed to CheckRight and then shown as the tooltip of the disabled tools
        ' entry. Without a connection, the tools entry stays enabled.
        If Not IsNothing(Database) AndAlso CheckRight(rightGroups.rightGroupDBTools, rights.rightAccess, False, VkLinie) = False Then
            MnudbtoolsToolStripMenuItem.Enabled = False
            MnudbtoolsToolStripMenuItem.ToolTipText = VkLinie

        Else
            MnudbtoolsToolStripMenuItem.Enabled = True
            MnudbtoolsToolStripMenuItem.ToolTipText = ""
        End If
    End Sub

    ''' <summary>
    ''' Neue Datenbank anlegen
    ''' </summary>
    Private Sub MnudbcreateToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MnudbcreateToolStripMenuItem.Click
        ' Creating a database only reports success or failure here.
        If CreateDatabase() Then
            MessageBox.Show(ml.getML("message039"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(ml.getML("message040"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub


#End Region


#Region "PartnerKontextmenu"

    ''' <summary>
    ''' neuen Tauschpartner anlegen
    ''' </summary>
    Private Sub mnutpadd_Click(sender As Object, e As EventArgs) Handles mnutpadd.Click
        ' This hands off to Tauschpartner_New.
        Tauschpartner_New()
    End Sub

    ''' <summary>
    ''' Tauschpartner editieren
    ''' </summary>
    Private Sub mnutpedit_Click(sender As Object, e As EventArgs) Handles mnutpedit.Click
        ' This hands off to Tauschpartner_Edit.
        Tauschpartner_Edit()
    End Sub


    ''' <summary>
    ''' Dokumentablage aufrufen
    ''' </summary>
    Private Sub mnutpdocuments_Click(sender As Object, e As EventArgs) Handles mnutpdocuments.Click
        ' The document store opens for the selection in the partner grid.
        OpenDokumentablage(grdTauschpartner)
    End Sub

    ''' <summary>
    ''' Tauschpartner-Kontextmenü vorbereiten
    ''' </summary>
    Private Sub TauschpartnerToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles TauschpartnerToolStripMenuItem.DropDownOpened
        ' Edit and documents work on a single partner, so both are disabled when more than one row
        ' is selected. With zero or one row they are enabled.
        If Not IsNothing(Database) Then

            'Dokumentablage
            If grdTauschpartner.SelectedRows.Count > 1 Then
                TauschpartnerToolStripMenuItem.DropDownItems("mnutpdocuments").Enabled = False
                TauschpartnerToolStripMenuItem.DropDownItems("mnutpedit").Enabled = False
            Else
                TauschpartnerToolStripMenuItem.DropDownItems("mnutpdocuments").Enabled = True
                TauschpartnerToolStripMenuItem.DropDownItems("mnutpedit").Enabled = True
            End If
        End If
    End Sub
#End Region

#Region "PalettenKontextmenu"
    ''' <summary>
    ''' neuen Ladungsträger anlegen
    ''' </summary>
    Private Sub mnultadd_Click(sender As Object, e As EventArgs) Handles mnultadd.Click
        ' This hands off to Ladungstraeger_New.
        Ladungstraeger_New()
    End Sub

    ''' <summary>
    ''' Ladungsträger editieren
    ''' </summary>
    Private Sub mnultedit_Click(sender As Object, e As EventArgs) Handles mnultedit.Click
        ' This hands off to Ladungstraeger_Edit.
        Ladungstraeger_Edit()
    End Sub

    ''' <summary>
    ''' Dokumentablage aufrufen
    ''' </summary>
    Private Sub mnultdocuments_Click(sender As Object, e As EventArgs) Handles mnultdocuments.Click
        ' The document store opens for the selection in the load-carrier grid.
        OpenDokumentablage(grdLadungstraeger)
    End Sub

    ''' <summary>
    ''' Palett-Kontextmenü vorbereiten
    ''' </summary>
    Private Sub PalettToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles PalettToolStripMenuItem.DropDownOpened
        ' The same single-selection rule as in the partner menu applies to the load-carrier grid.
        If Not IsNothing(Database) Then

            'Dokumentablage
            If grdLadungstraeger.SelectedRows.Count > 1 Then
                PalettToolStripMenuItem.DropDownItems("mnultdocuments").Enabled = False
                PalettToolStripMenuItem.DropDownItems("mnultedit").Enabled = False
            Else
                PalettToolStripMenuItem.DropDownItems("mnultdocuments").Enabled = True
                PalettToolStripMenuItem.DropDownItems("mnultedit").Enabled = True
            End If

        End If
    End Sub
#End Region

#Region "BewegungsKontextmenu"

    ''' <summary>
    ''' Bewegung buchen
    ''' </summary>
    Private Sub mnubewbuchung_Click(sender As Object, e As EventArgs) Handles mnubewbuchung.Click
        ' Booking from the movement menu goes through the same checks as Buchung_New.
        Buchung_New()
    End Sub

    ''' <summary>
    ''' Buchung editieren
    ''' </summary>
    Private Sub mnubewedit_Click(sender As Object, e As EventArgs) Handles mnubewedit.Click
        ' Editing from the movement menu goes through Buchung_Edit.
        Buchung_Edit()
    End Sub

    ''' <summary>
    ''' Dokumentablage aufrufen
    ''' </summary>
    Private Sub mnubewdocuments_Click(sender As Object, e As EventArgs) Handles mnubewdocuments.Click
        ' The document store opens for the selection in the movement grid.
        OpenDokumentablage(grdKonto)
    End Sub

    ''' <summary>
    ''' Bewegung Validieren
    ''' </summary>
    Private Sub MnubewvildateaddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnubewvalidateadd.Click
        ' This hands off to ValidateAdd.
        ValidateAdd()
    End Sub

    ''' <summary>
    ''' Bewegung Validierung entfernen
    ''' </summary>
    Private Sub MnubewvalidateremoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles mnubewvalidateremove.Click
        ' This hands off to ValidateRemove.
        ValidateRemove()
    End Sub

    ''' <summary>
    ''' Bewegungs-Kontextmenü vorbereiten
    ''' </summary>
    Private Sub MnubewegungenToolStripMenuItem_DropDownOpened(sender As Object, e As EventArgs) Handles MnubewegungenToolStripMenuItem.DropDownOpened
        ' Edit and documents are disabled when more than one movement is selected. Adding a
        ' validation is disabled whenever the selection already contains a validated movement.
        If Not IsNothing(Database) Then

            'Dokumentablage
            If grdKonto.SelectedRows.Count > 1 Then
                MnubewegungenToolStripMenuItem.DropDownItems("mnubewdocuments").Enabled = False
                MnubewegungenToolStripMenuItem.DropDownItems("mnubewedit").Enabled = False
            Else
                MnubewegungenToolStripMenuItem.DropDownItems("mnubewdocuments").Enabled = True
                MnubewegungenToolStripMenuItem.DropDownItems("mnubewedit").Enabled = True
            End If

            'Bewegung validieren
            MnubewegungenToolStripMenuItem.DropDownItems("mnubewvalidateadd").Enabled = Not IsValidatedBewegungInSelection()
        End If
    End Sub

#End Region

#Region "Auswertungsbereich"

    ''' <summary>
    ''' Bestandsanalyse aufrufen
    ''' </summary>
    Private Sub CallanalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CallanalysisToolStripMenuItem.Click
        ' The plain analysis only needs the access right in the analysis group.
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupAnalysis
        Dim rRight As rights = rights.rightAccess
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        ' The two flags passed to Auswertung tell the three analysis entries apart: (False, False)
        ' here, then (True, False) and (True, True) below.
        Auswertung(False, False)
    End Sub

    ''' <summary>
    ''' Verwaltung-Auswertungen aufrufen
    ''' </summary>
    Private Sub EditanalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EditanalysisToolStripMenuItem.Click
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupAnalysis
        ' Managing analyses needs the edit/create right in the analysis group.
        Dim rRight As rights = rights.rightEditCreate
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        Auswertung(True, False)
    End Sub

    ''' <summary>
    ''' Verwaltung-Auswertung direkt erstellen
    ''' </summary>
    Private Sub CreateanalysisToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CreateanalysisToolStripMenuItem.Click
        If IsNothing(Database) Then Exit Sub

        'Berechtigung?
        Dim Benutzergruppe As rightGroups = rightGroups.rightGroupAnalysis
        ' Creating an analysis directly needs the same edit/create right. Only the second flag
        ' passed to Auswertung differs from the manage entry.
        Dim rRight As rights = rights.rightEditCreate
        Dim okDB = True
        Dim MissingRight As String = ""

        If Not CheckRight(Benutzergruppe, rRight, okDB, MissingRight) Then Exit Sub

        Auswertung(True, True)

    End Sub

#End Region
End Class

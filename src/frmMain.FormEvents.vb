' Runs the main window's lifecycle and its link to the database. On load it reads command-line
' switches into the shared StartParams, upgrades settings, finds the language file and fills in
' default paths. On shown it checks the licence and connects or disconnects through SetDbStatus,
' which switches between the two states. Each switch ends with a refresh of the partner, carrier
' and transaction views. RefreshTransactions turns the partner and carrier selection, the date
' range and the filter fields into SQL for the account list and its balance grids, and shares
' Database, DBBenutzer and MeldeBestandAlarm with the other members of the class.
Imports System.ComponentModel
Imports System.IO
Imports FastReport
Imports System.Data
Imports System.Data.Odbc
Imports System.Data.OleDb
Imports System.Data.SQLite
Imports System.Data.SqlClient
Imports Npgsql


Partial Public Class frmMain
    Inherits Form

#Region "Declarations"

    ' Shared: clsDBSQLite.constring reads it also on the account worker threads, where the
    ' default instance frmMain would be a new form of that thread.
    Public Shared StartParams As New Dictionary(Of String, String)

    Public Sub New()
        InitializeComponent()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' Opens the client settings dialog modally, then has an open database recheck its change
    ''' state. It reloads the licence and reapplies the language before refreshing the main
    ''' controls, status bar and user fields.
    ''' </summary>
    Private Sub EinstellungenClient_Open()
        frmEinstellungenClient.ShowDialog(Me)
        If Not IsNothing(Database) Then
            Database.CheckDBchangeState(True)
        End If
        ' Clearing the default form instance makes the next call open a new dialog rather than the
        ' closed one.
        frmEinstellungenClient = Nothing
        Licence.load()
        ' Bevor RefreshAll aufgerufen wird aktuallisieren da Verbindung evt verloren
        ml.Language_Set(Me)
        HandleMainTPControls()
        RefreshStatusBar()
        RefreshUserfields()
    End Sub

    ''' <summary>
    ''' Collects the current selection and filter fields and passes them to MakeAuswertung. When
    ''' mainkey is 0 there is no fixed main partner, so the selection is read twice, as in
    ''' RefreshTransactions: GetTPKeys(True) gives the counterparts and GetTPKeys(False) the main
    ''' key.
    ''' </summary>
    Private Sub Auswertung(Editmode As Boolean, Create As Boolean)
        Dim SelectedTPKeys As String = GetTPKeys(False)
        Dim LT_Key As String = GetLTKeys()
        Dim MainKey As String = ""
        If Database.mainkey <> 0 Then
            MainKey = Database.mainkey.ToString()
        Else
            SelectedTPKeys = GetTPKeys(True)
            MainKey = GetTPKeys(False)
        End If

        Dim userfield_1 As String = Trim(cb_userfield1.Text)
        Dim userfield_2 As String = Trim(cb_userfield2.Text)
        Dim userfield_3 As String = Trim(cb_userfield3.Text)
        Dim buchungsnr As Integer = 0
        ' A non-numeric booking number stays 0, so for example "12a" passes 0 to the evaluation.
        If IsNumeric(tb_buchungnr.Text) Then
            buchungsnr = CInt(tb_buchungnr.Text)
        End If
        ' Each date bound is the timestamp of the date part only, or 0 when its checkbox is off.
        ' Create selects the marker "<<NEW>>" instead of an empty string.
        MakeAuswertung(MainKey, SelectedTPKeys, LT_Key, IIf(cb_abdatum.Checked, GetTimestamp(DateValue(dtpabdatum.Value)), 0), IIf(cb_bisdatum.Checked, GetTimestamp(DateValue(dtpbisdatum.Value)), 0), IIf(cbfilterstate.Checked, True, False), Trim(tb_belegnr.Text), Trim(tb_comment.Text), Trim(tb_text.Text), userfield_1, userfield_2, userfield_3, buchungsnr, Editmode, IIf(Create, "<<NEW>>", ""), True, DBBenutzer)
    End Sub

    ''' <summary>
    ''' Reloads the minimum-stock alarm table up to the filter end date, repaints both lists, then
    ''' marks the balance grid from the new table.
    ''' </summary>
    Private Sub RefreshMeldebestand()
        MeldeBestandAlarm = Database.DBSpecial.GetDataset(GetMeldebestandSQL(GetFilterDatumBis()), False).Tables("table")
        grdTauschpartner.Refresh()
        grdLadungstraeger.Refresh()
        MarkiereUnterschritteneMeldebestandInKontoSumme()
    End Sub

    ''' <summary>
    ''' Answers from the cached alarm table without a database query. A key of 0 or less is left out
    ''' of the filter, so tp_key 5 and lt_key 3 give "tp_key = 5 AND lt_key = 3", and tp_key 5 alone
    ''' gives "tp_key = 5". With both at 0 the filter is empty, DataTable.Select("") returns every
    ''' row, and the result is True whenever the table has rows.
    ''' </summary>
    Private Function IsMeldebestandUnterschritten(Optional tp_key As Integer = 0, Optional lt_key As Integer = 0) As Boolean
        If IsNothing(Database) Then Return False
        If IsNothing(MeldeBestandAlarm) Then Return False
        If MeldeBestandAlarm.Rows.Count < 1 Then Return False
        Dim filter As String = ""
        If tp_key > 0 Then filter = "tp_key = " & tp_key
        If lt_key > 0 Then
            If filter <> "" Then filter &= " AND "
            filter &= "lt_key = " & lt_key
        End If
        If MeldeBestandAlarm.Select(filter).Length > 0 Then Return True
        Return False
    End Function

    ''' <summary>
    ''' False tears the connection down and resets the filters and both dates to today, unchecked.
    ''' True expects Database and DBBenutzer to be set already, because it reads DBBenutzer.key.
    ''' Both branches end with the same refresh sequence.
    ''' </summary>
    Public Sub SetDbStatus(status As Boolean)
        If status = False Then
            tmrDBcheck.Enabled = False
            tmrDBcheck.Stop()
            ' The connection is removed and the form status saved while Database still exists.
            ' Both calls need it, so they must come before it is set to Nothing.
            If Not IsNothing(Database) Then
                Database.ConnectionKill(Database.ClientID)
                Database.SavefrmMainStatus()
            End If
            DBBenutzer = Nothing
            Database = Nothing

            ResetFilterFelder()
            ResetTPFilter()
            ResetLTFilter()
            cbfilterstate.CheckState = CheckState.Unchecked

            MeldeBestandAlarm = Nothing
            lt_images = Nothing

            dtpabdatum.Value = DateValue(Now)
            dtpbisdatum.Value = DateValue(Now)
            cb_abdatum.CheckState = CheckState.Unchecked
            cb_bisdatum.CheckState = CheckState.Unchecked
        Else
            tmrDBcheck.Enabled = True
            tmrDBcheck.Start()
            ' Any content change the database reports triggers a full refresh with no selection to
            ' restore.
            AddHandler Database.DBContentChange, Sub()
                                                     RefreshAll(0, 0, Nothing, 0)
                                                 End Sub
            ' The id is kept on the database object, so the later ConnectionKill in the False
            ' branch removes this same connection.
            Database.ClientID = Database.ConnectionAdd()
            Database.LoadfrmMainStatus()
            My.Settings.DBAutoconnectpath = Database.DBName
            My.Settings.Save()
            Dim DateValueString As String

            ' Dates and checkbox states are stored per user under keys such as
            ' "abdatum_value|benutzerkey_" followed by the user key.
            DateValueString = Database.SystemGetString("abdatum_value|benutzerkey_" & DBBenutzer.key)
            ' An empty stored value falls back to 1 January 2000: it is converted to a timestamp
            ' and then back to a date.
            dtpabdatum.Value = GetDateFromTimestamp(IIf(DateValueString = "", GetTimestamp(DateSerial(2000, 1, 1)), DateValueString))
            DateValueString = Database.SystemGetString("bisdatum_value|benutzerkey_" & DBBenutzer.key)
            dtpbisdatum.Value = GetDateFromTimestamp(IIf(DateValueString = "", GetTimestamp(DateSerial(2000, 1, 1)), DateValueString))

            ' Only the exact string "1" checks the box; any other value, including an empty one,
            ' leaves it unchecked.
            cb_abdatum.CheckState = IIf(Database.SystemGetString("abdatum_checkstate|benutzerkey_" & DBBenutzer.key) = "1", CheckState.Checked, CheckState.Unchecked)
            cb_bisdatum.CheckState = IIf(Database.SystemGetString("bisdatum_checkstate|benutzerkey_" & DBBenutzer.key) = "1", CheckState.Checked, CheckState.Unchecked)
        End If

        ' RefreshTransactions clears its grids before it tests for a database, so after a
        ' disconnect the transaction views are left empty.
        HandleMainTPControls()
        RefreshTP(Nothing, 0)
        RefreshLT(Nothing, 0)
        RefreshTransactions(Nothing, 0)
        RefreshStatusBar()
        RefreshUserfields()
    End Sub

    ''' <summary>
    ''' For SQLite it asks for a new file; an existing file is refused with message030. For
    ''' PostgreSQL it uses the server settings from the dialog and decodes the stored password with
    ''' CodeString. Either way it creates the database, shows the creation log and connects through
    ''' SetDbStatus.
    ''' </summary>
    Private Function CreateDatabase() As Boolean
        Dim dbtype As clsDatenbank.DBTypes = GetDBType()
        If dbtype = clsDatenbank.DBTypes.SQLite Then
            dlgDBsave.CreatePrompt = False
            dlgDBsave.OverwritePrompt = False
            ' The name is cleared first because a cancelled dialog leaves FileName unchanged, so
            ' the empty-name check also catches a cancel.
            dlgDBsave.FileName = ""
            dlgDBsave.AddExtension = True
            dlgDBsave.DefaultExt = ".db"
            dlgDBsave.Filter = "SQLite DB (*.db)|*.db"
            dlgDBsave.ShowDialog()
            Dim DBname As String = dlgDBsave.FileName
            If DBname <> "" Then
                If File.Exists(DBname) Then
                    MessageBox.Show(ml.getML("message030"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Cursor = Cursors.WaitCursor
                    Dim db As New clsDBSQLite(DBname)
                    Dim success As String = db.DBCreate
                    Cursor = Cursors.Arrow
                    ' GetEnumName gives the member name of the type, for example "SQLite", for the
                    ' log.
                    ShowLogText(success, DBname, dbtype.GetType.GetEnumName(dbtype))
                    SetDbStatus(ConnectToDatabase(dbtype, DBname, "", "", "", ""))
                End If
            End If
        ElseIf dbtype = clsDatenbank.DBTypes.PostgreSQL Then
            If frmDBPostgreSQL.ShowDialog(Me) = DialogResult.OK Then
                Dim DBServer As String = My.Settings.PostgreSQL_server
                Dim DBPort As String = My.Settings.PostgreSQL_port
                Dim dbname As String = My.Settings.PostgreSQL_dbname
                Dim username As String = My.Settings.PostgreSQL_username
                Dim pwd As String = CodeString(My.Settings.PostgreSQL_password, False, False, True)
                Dim db As New clsDBPostgreSQL(dbname, DBServer, DBPort, username, pwd)
                ' An empty TestConnection result is handled like the existing-file case and shows
                ' the same message instead of creating anything.
                If db.TestConnection = "" Then
                    MessageBox.Show(ml.getML("message030"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Cursor = Cursors.WaitCursor
                    Dim success As String = db.DBCreate
                    Cursor = Cursors.Arrow
                    ' The creation object is dropped; ConnectToDatabase opens its own connection
                    ' from the same parameters.
                    db = Nothing
                    ShowLogText(success, dbname & "@" & DBServer & ":" & DBPort, dbtype.GetType.GetEnumName(dbtype))
                    SetDbStatus(ConnectToDatabase(dbtype, dbname, DBServer, DBPort, username, pwd))
                End If
            End If
        End If
        ' Reports whether a connection exists afterwards. Any other database type does nothing and
        ' returns the current state.
        Return (Not IsNothing(Database))
    End Function
#End Region

#Region "Events"

    ''' <summary>
    ''' While Shift or Ctrl is held, the transact button shows another image. KeyUp restores it
    ''' through RefreshTransactButton. Caps Lock and Num Lock refresh the status bar, which shows
    ''' their state.
    ''' </summary>
    Private Sub frmMain_KeyDown(sender As Object, e As KeyEventArgs) Handles MyClass.KeyDown

        If (e.KeyCode = Keys.Capital) Or (e.KeyCode = Keys.NumLock) Then
            RefreshStatusBar()
        End If
        If e.KeyCode = Keys.ShiftKey Then
            btntransact.Image = My.Resources.button_logo_chainplus
        End If
        If e.KeyCode = Keys.ControlKey Then
            btntransact.Image = My.Resources.button_logo_unchain
        End If
    End Sub

    Private Sub frmMain_KeyUp(sender As Object, e As KeyEventArgs) Handles MyClass.KeyUp
        If (e.KeyCode = Keys.ShiftKey) Or (e.KeyCode = Keys.ControlKey) Then
            RefreshTransactButton()
        End If
    End Sub

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyClass.Load

        ' Index 0 is the program path, so parsing starts at 1. Matching is case-insensitive.
        ' Passing the same switch twice leaves a single entry for it.
        Dim cCount As Integer = Environment.GetCommandLineArgs().ToArray.Count()
        ' Runs only when at least one argument follows the program path. Unknown switches are
        ' ignored.
        If cCount - 1 >= 1 Then
            For i As Integer = 1 To cCount - 1
                Select Case Environment.GetCommandLineArgs().ToArray(i).ToLower
                    Case "-noautoconnect" : StartParams("NoAutoconnect") = "True"
                    Case "-sqlitesyncoff" : StartParams("SQLiteSyncOff") = "True"
                    Case "-sqlitejournalpresist" : StartParams("SQLiteJournalPresist") = "True"
                End Select
            Next
        End If

        ' When the stored settings version is older than the running version, the settings are
        ' upgraded from the previous version. The current version is then stored, so this happens
        ' once per version.
        If IsVersionSmaller(My.Settings.SettingsVersion, My.Application.Info.Version.ToString) Then
            My.Settings.Upgrade()
            My.Settings.SettingsVersion = My.Application.Info.Version.ToString
            My.Settings.Save()
        End If

        Me.Text = "Das Palettenkonto " + My.Application.Info.Version.Major.ToString + "." + My.Application.Info.Version.Minor.ToString + "." + My.Application.Info.Version.Build.ToString + " Copyright by Fensabex Quavavia"

        ' Find and set language file
        Dim LanguageFile As String = ""
        ' 1st: Installation directory
        LanguageFile = My.Application.Info.DirectoryPath + "\Language.txt"
        ' The first location that has the file wins. If none has it, the name ends up empty.
        If Not File.Exists(LanguageFile) Then
            ' 2nd: AllUsersProfile
            LanguageFile = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Palettenkonto_v3\Language.txt"
            If Not File.Exists(LanguageFile) Then
                ' 3rd: AllUsersApplicationData or My Documents
                LanguageFile = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData + "\Language.txt"
                If Not File.Exists(LanguageFile) Then
                    LanguageFile = My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString & "\palettenkonto\Language.txt"
                    If Not File.Exists(LanguageFile) Then
                        ' 4th: Not found... display error
                        LanguageFile = ""
                    End If
                End If
            End If
        End If
        If LanguageFile <> "" Then
            ml.setFile(LanguageFile, True)
            ml.Language_Set(Me)
        Else
            ' The splash screen is closed before the error box so it cannot cover it.
            SplashScreen.Close()
            MessageBox.Show("File Language.txt not found! Must be in: " & vbCrLf &
                            My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData & vbCrLf &
                            "or" & vbCrLf &
                            Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Palettenkonto_v3" & vbCrLf &
                            "or" & vbCrLf &
                            My.Application.Info.DirectoryPath & vbCrLf &
                            "or" & vbCrLf &
                            My.Computer.FileSystem.SpecialDirectories.MyDocuments.ToString & "\palettenkonto",
                            My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Application.Exit does not leave this handler, so the statements below still run.
            Application.Exit()
        End If
        ' Locate Help
        HelpProvider1.HelpNamespace = My.Application.Info.DirectoryPath & "\Das Palettenkonto Hilfe.chm"

        ' Standartwerte Einstellungen beim ersten Programmstart selbsttätig eintragen
        If My.Settings.analyspath = "NEW" Then
            ' "NEW" marks a setting not yet set; it is replaced with a default under the common
            ' application data folder and saved at once, as are the two report paths below.
            My.Settings.analyspath = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Palettenkonto_v3"
            My.Settings.Save()
        End If
        If My.Settings.standardtbeleg = "NEW" Then
            My.Settings.standardtbeleg = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Palettenkonto_v3\Tauschbeleg.frx"
            My.Settings.Save()
        End If
        If My.Settings.qrcodebeleg = "NEW" Then
            My.Settings.qrcodebeleg = Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & "\Palettenkonto_v3\QR-Code.frx"
            My.Settings.Save()
        End If
        ' The keys name the calendar icons that tab pages of tabSumgrids can show through their
        ' ImageKey; RefreshTransactions clears the key on the "Summe" page.
        Dim tabimages As New ImageList(New Container())
        tabimages.Images.Add("calendar_before", My.Resources.calendar_before)
        tabimages.Images.Add("calendar_after", My.Resources.calendar_after)
        tabimages.Images.Add("calendar_between", My.Resources.calendar_between)
        tabimages.Images.Add("calendar", My.Resources.calendar)
        tabimages.Images.Add("calendar_next", My.Resources.calendar_next)
        tabimages.ColorDepth = ColorDepth.Depth32Bit
        tabimages.ImageSize = New Size(16, 16)
        tabimages.TransparentColor = Color.Transparent
        tabSumgrids.ImageList = tabimages
    End Sub

    ''' <summary>
    ''' Loads the licence and opens the settings when the application reports a new licence file. An
    ''' EndDate equal to DateTime(0) means no end date; a past end date only shows message022 and
    ''' startup continues. It autoconnects unless that setting is off or the -noautoconnect switch
    ''' was given; otherwise SetDbStatus(False) sets up the disconnected state. A tip dialog follows
    ''' when tipstart is above 0.
    ''' </summary>
    Private Sub frmMain_Shown(sender As Object, e As EventArgs) Handles MyClass.Shown

        Licence.load()

        If My.Application.NEWLICENCEFILE <> "" Then
            EinstellungenClient_Open()
        End If

        If Licence.EndDate <> New DateTime(0) Then
            If Now.Date > Licence.EndDate Then MessageBox.Show(ml.getML("message022", Licence.EndDate.ToShortDateString), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

        If My.Settings.DBAutoconnect And Not StartParams.ContainsKey("NoAutoconnect") Then
            SetDbStatus(Autoconnect())
        Else
            SetDbStatus(False)
        End If
        RefreshStatusBar()
        If My.Settings.tipstart > 0 Then
            frmTip.TipNumber = My.Settings.tipstart
            frmTip.ShowDialog()
        End If

    End Sub

    ''' <summary>
    ''' Closing always runs the disconnect branch, so an open connection is removed and the form
    ''' status saved.
    ''' </summary>
    Private Sub frmMain_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyClass.FormClosing
        SetDbStatus(False)
    End Sub

    ''' <summary>
    ''' Widths follow the panel width. For example, a 300 px panel gives the button 220 px and the
    ''' filter boxes 211 px. The inner containers count too: Mono lays them out after SplitContainer6.
    ''' </summary>
    Private Sub SplitContainer6_SizeChanged(sender As Object, e As EventArgs) Handles SplitContainer6.SizeChanged, SplitContainer9.SizeChanged, SplitContainer8.SizeChanged
        btnmakemain.Width = SplitContainer9.Panel1.Width - 80
        tbFilterTP.Width = SplitContainer9.Panel1.Width - 89
        cb_groupTP.Width = SplitContainer9.Panel1.Width - 89

        tbFilterLT.Width = SplitContainer8.Panel1.Width - 89
        cb_groupLT.Width = SplitContainer8.Panel1.Width - 89
    End Sub

    ''' <summary>
    ''' Only cells in the valid_key column count; the result is True when any selected one holds a
    ''' value above 0. A selection without cells of that column gives False.
    ''' </summary>
    Private Function IsValidatedBewegungInSelection() As Boolean
        For Each cell As DataGridViewCell In grdKonto.SelectedCells
            If cell.ColumnIndex = grdKonto.Columns("valid_key").Index Then
                If cell.Value > 0 Then Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clears the label, all four grids and the extra balance tabs first, so every early exit
    ''' leaves a blank view. It then fills the group filters, builds the SQL for the list and
    ''' balances, loads the tables, refreshes the stock alarms and restores the grid selection.
    ''' </summary>
    Private Sub RefreshTransactions(Optional SelectedKeys As List(Of Integer) = Nothing, Optional CurrentKey As Integer = 0)
        gb_konto.Text = ml.getML("konto")
        lblKontoInfo.Text = ""
        grdKonto.DataSource = Nothing
        grdKontoSumme.DataSource = Nothing
        grdKontosummebefore.DataSource = Nothing
        grdKontosummebetween.DataSource = Nothing

        tabSumgrids.TabPages.Item("Summe").Text = ""
        tabSumgrids.TabPages.Item("Summe").ImageKey = Nothing
        If tabSumgrids.TabPages.ContainsKey("Summebefore") Then
            tabSumgrids.TabPages.Remove(Summebefore)
        End If
        If tabSumgrids.TabPages.ContainsKey("Summebetween") Then
            tabSumgrids.TabPages.Remove(Summebetween)
        End If

        If IsNothing(Database) Then Exit Sub

        ' The group filters are filled before the exits below, so they can be used while the
        ' partner or carrier list is still empty.
        Dim _ES As New clsEinstellungenDB
        _ES.Load()
        Fill_GroupCombo(cb_groupTP, _ES.TPGruppen, AddressOf cb_groupTP_SelectedIndexChanged)
        Fill_GroupCombo(cb_groupLT, _ES.LTGruppen, AddressOf cb_groupLT_SelectedIndexChanged)

        ' Without partners, carriers or a selection of both there is nothing to show.
        If grdTauschpartner.Rows.Count = 0 Then Exit Sub
        If grdLadungstraeger.Rows.Count = 0 Then Exit Sub

        Dim KontoSQL As String = ""
        Dim KontoSumSQL As String = ""
        Dim KontoSumBefSQL As String = ""
        Dim KontoSumBetSQL As String = ""

        Dim SelectedTPKeys As String = GetTPKeys(False)
        Dim SelectedLTKeys As String = GetLTKeys()
        If (SelectedTPKeys = "") Or (SelectedLTKeys = "") Then Exit Sub

        ' The check timer is paused during the load and set back to its earlier state at the end,
        ' not simply switched on.
        Dim tmrenabled As Boolean = tmrDBcheck.Enabled
        tmrDBcheck.Enabled = False
        Cursor = Cursors.WaitCursor

        Dim MainKey As String = ""
        If Database.mainkey <> 0 Then
            MainKey = Database.mainkey.ToString()
        Else
            SelectedTPKeys = GetTPKeys(True)
            MainKey = GetTPKeys(False)
        End If

        ' LabelText like "Peter/ Palettenfritze, Fritze, Asterix/ Palettenhai, Hai, Obelix"
        ' or "Peter/ Palettenfritze, Fritze, Asterix/ Palettenhai, Hai"
        Dim kontoinfotext As String = ""
        Dim tp As New clsTauschpartner
        ' A key string that contains SELECT is shown as "*". A single key gives the full name,
        ' bez1 plus bez2 when bez2 is not blank. Several comma-separated keys give their kurzbez
        ' values joined by commas, so "3,7" gives the short name of 3, ", " and that of 7.
        If MainKey.Contains("SELECT") Then
            kontoinfotext &= " *"
        Else
            If Not MainKey.Contains(",") Then
                tp.Load(CInt(MainKey))
                kontoinfotext &= tp.bez1
                If tp.bez2.Trim <> "" Then kontoinfotext &= ", " & tp.bez2
            Else
                Dim mkeys As String() = Split(MainKey, ",")
                For i As Long = 0 To mkeys.Length - 1
                    tp.Load(CInt(mkeys(i)))
                    kontoinfotext &= tp.kurzbez
                    If i <> mkeys.Length - 1 Then kontoinfotext &= ", "
                Next i
            End If
        End If
        tp = Nothing

        Dim auvtp As New clsTauschpartner
        If SelectedTPKeys.Contains("SELECT") Then
            kontoinfotext &= " / * "
        Else
            If Not SelectedTPKeys.Contains(",") Then
                auvtp.Load(CInt(SelectedTPKeys))
                kontoinfotext &= " / " & auvtp.bez1
                If auvtp.bez2.Trim <> "" Then kontoinfotext &= ", " & auvtp.bez2
            Else
                Dim mkeys As String() = Split(SelectedTPKeys, ",")
                kontoinfotext &= " / "
                For i As Long = 0 To mkeys.Length - 1
                    auvtp.Load(CInt(mkeys(i)))
                    kontoinfotext &= auvtp.kurzbez
                    If i <> mkeys.Length - 1 Then kontoinfotext &= ", "
                Next i
            End If
        End If
        auvtp = Nothing

        lblKontoInfo.Text = kontoinfotext


        Dim AbDatum As String = GetFilterDatumAb()
        Dim BisDatum As String = GetFilterDatumBis()
        Dim DatumBefore As String = GetFilterDatumBefore()
        Dim Filterfelder As String = ""
        Dim buchungsnr As Long = 0
        If IsNumeric(tb_buchungnr.Text) Then
            buchungsnr = CLng(tb_buchungnr.Text)
        End If
        ' The filter fields apply only while cbfilterstate is checked; otherwise Filterfelder
        ' stays empty and the text boxes are ignored.
        If cbfilterstate.Checked Then
            Filterfelder = GetFilterfelderSQL(buchungsnr, tb_belegnr.Text, tb_comment.Text, tb_text.Text, cb_userfield1.Text, cb_userfield2.Text, cb_userfield3.Text)
        End If
        KontoSQL = GetKontoSQL(MainKey, SelectedTPKeys, SelectedLTKeys, AbDatum, BisDatum, Filterfelder)

        Dim withtpauswertungfluid As Boolean = False
        ' The fluid evaluation is used only against all partners and with no filter fields; the
        ' before and between balances never use it.
        If IsAuswertungGegenAlleTP(SelectedTPKeys) AndAlso Filterfelder = "" Then
            withtpauswertungfluid = True
        End If

        KontoSumSQL = GetKontoSaldoSQL(MainKey, SelectedTPKeys, SelectedLTKeys, Filterfelder, BisDatum, "", withtpauswertungfluid)

        ' With a start date, two extra balances are built: one up to DatumBefore and one from
        ' AbDatum to BisDatum. The main balance always runs up to BisDatum.
        If cb_abdatum.Checked = True Then
            KontoSumBefSQL = GetKontoSaldoSQL(MainKey, SelectedTPKeys, SelectedLTKeys, Filterfelder, DatumBefore, "", False)
            KontoSumBetSQL = GetKontoSaldoSQL(MainKey, SelectedTPKeys, SelectedLTKeys, Filterfelder, AbDatum, BisDatum, False)
        End If

        GetKontoTables(KontoSQL, KontoSumSQL, KontoSumBefSQL, KontoSumBetSQL)

        RefreshMeldebestand()

        ' Restoring comes last because GetKontoTables has just replaced the grid's data.
        RestoreGridSelection(grdKonto, SelectedKeys, CurrentKey)
        _ES = Nothing

        Cursor = Cursors.Default
        tmrDBcheck.Enabled = tmrenabled
    End Sub

#End Region

End Class

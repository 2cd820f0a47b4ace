Imports System.Data
Imports System.Data.SQLite 'http://system.data.sqlite.org/index.html/doc/trunk/www/index.wiki
Imports System.Windows.Forms
Imports System.IO

''' <summary>
''' Holds the shared connection (Database) and the logged-in user (DBBenutzer), and provides
''' connecting, login, permission checks, import from an older Access database, text backup and
''' restore, test data and fatal database error handling. ConnectToDatabase validates the
''' parameters, creates a clsDatenbank, tests it, compares the stored schema version with the
''' program version and either refreshes the schema or refuses. It then sets the user, calls InitDB
''' and checks licence slots. Autoconnect feeds it from saved settings via GetDBType. The other
''' routines read Database and DBBenutzer, so they need a successful connect first. BackupDatabase
''' writes one INSERT line per row plus MAXKEY marker lines, and RestoreDatabase replays these
''' inside a transaction.
''' </summary>
Module mdlDatenbank

#Region "Globale Variablen"
    ''' <summary>
    ''' Globale Variable mit der momentan mit der Datenbank verbunden ist
    ''' </summary>
    ''' <remarks></remarks>
    Public WithEvents Database As clsDatenbank

    ''' <summary>
    ''' Globale Variable des derzeit angemeldeten Benutzers
    ''' </summary>
    ''' <remarks></remarks>
    Public DBBenutzer As clsBenutzer
#End Region

#Region "Datenbank"
    ''' <summary>
    ''' Returns True only after every stage passes. Database is reset to Nothing only after a failed
    ''' connection test; later False returns leave the created clsDatenbank assigned.
    ''' </summary>
    Public Function ConnectToDatabase(dbtype As clsDatenbank.DBTypes, ByVal DBName As String, Optional ByVal DBServer As String = "", Optional ByVal DBport As String = "", Optional ByVal DBusername As String = "", Optional ByVal DBpassword As String = "") As Boolean

        ' An empty name is rejected for every database type without showing a message.
        If DBName = "" Then
            Return False
        End If

        If dbtype = clsDatenbank.DBTypes.SQLite Then
            'Check if DBName is a File and Exists
            If Not System.IO.File.Exists(DBName) Then
                ' For SQLite, DBName is a file path; a missing file is reported with its path and
                ' no clsDatenbank is created.
                MessageBox.Show(ml.getML("message004", {DBName}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            'Check if access to database file isn't readonly.
            If (File.GetAttributes(DBName) And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                MessageBox.Show(ml.getML("message051", {DBName}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return False
            End If
            ' SQLite needs only the file, so server, port, user and password are passed as empty
            ' strings.
            Database = New clsDatenbank(clsDatenbank.DBTypes.SQLite, DBName, "", "", "", "")
        ElseIf dbtype = clsDatenbank.DBTypes.PostgreSQL Then
            'Pflicht-Attribute prüfen
            If DBServer = "" Then
                ' PostgreSQL needs server, port and user name, each rejected silently when empty;
                ' the password may be empty.
                Return False
            End If
            If DBport = "" Then
                Return False
            End If
            If DBusername = "" Then
                Return False
            End If
            'PG Datenbank verbinden
            Database = New clsDatenbank(clsDatenbank.DBTypes.PostgreSQL, DBName, DBServer, DBport, DBusername, DBpassword)
        Else
            ' Any other DBTypes value is not supported and fails.
            Return False
        End If
        ' TestConnection returns an empty string on success and the error text otherwise; that
        ' text goes into the message.
        Dim errMessage As String = Database.DBSpecial.TestConnection
        If errMessage <> "" Then
            MessageBox.Show(ml.getML("message003", {errMessage}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Database = Nothing
            Return False
        End If

        'Check if Database version is equal differs, smaller or larger.
        Dim strDBversion As String = Database.SystemGetString("version")
        ' The stored version comes from the "version" key of the system table and is compared with
        ' the running program's ProductVersion.
        Dim strProgramVersion As String = Application.ProductVersion

        ' If Database version equal 0 (new Database) or less current program version.
        If strDBversion = "" Or strDBversion = "%%VERSION%%" Or IsVersionSmaller(strDBversion, strProgramVersion) Then

            ' An empty stored version, the "%%VERSION%%" placeholder or an older version all lead
            ' to the update question below.
            Dim dialogresult As MsgBoxResult
            ' Button2 (No) is the default, so pressing Enter declines the schema update.
            dialogresult = MessageBox.Show(ml.getML("message034", {strDBversion, strProgramVersion}), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If dialogresult = MsgBoxResult.No Then
                ' Declining the update refuses the connection after a warning.
                MessageBox.Show(ml.getML("message012"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            Else
                ' DBRefresh returns a log text that ShowLogText displays with the database name
                ' and type name. Stamping the program version afterwards makes the next connect
                ' skip this branch.
                Dim DbRefreshMessage As String = Database.DBSpecial.DBRefresh()
                ShowLogText(DbRefreshMessage, DBName, [Enum].GetName(dbtype.GetType, dbtype))
                Database.SystemSet("version", strProgramVersion, Nothing)
            End If
            ' If Database version newer than current program version.
        ElseIf IsVersionSmaller(strProgramVersion, strDBversion) Then
            ' A database written by a newer program is refused. Equal versions match neither
            ' branch and continue.
            MessageBox.Show(ml.getML("message035", {strDBversion, strProgramVersion}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End If


        ' Only the value "1" turns on user management with a login. Any other value, including an
        ' empty one, gives a built-in user with key 0, which CheckRight lets through every check.
        If Database.SystemGetString("benutzersteuerung") = "1" Then
            If Not Login() Then
                Return False
            End If
        Else
            DBBenutzer = New clsBenutzer(0, ml.getML("adminusername"), "", Nothing, "", "", "", "", "")
        End If
        ' InitDB runs only after DBBenutzer is set, whichever branch set it.
        Database.InitDB()

        'Check if free slot exist and ask user if missed on startup or on interval
        If Licence.LicenceNo > 0 Then
            ' The slot check runs only when the licence has a positive LicenceNo.
            Dim gateopen As Boolean = False
            Do
                ' A pass ends the loop unless the user accepted the dialog, so after acceptance
                ' the slot check runs again. It repeats until a slot is free or the dialog is
                ' rejected.
                gateopen = False
                ' Wenn keine Lizenz mehr frei ist
                If Database.LicenceSlotFree() = False Then
                    frmExpiredLicence.ShowDialog(frmMain)
                    ' Annehmen der Nutzungsvereinbarung
                    If frmExpiredLicence.GateOpen Then
                        ' Setting the default form instance to Nothing makes the next access
                        ' create a fresh dialog with a reset GateOpen.
                        frmExpiredLicence = Nothing
                        gateopen = True
                    Else
                        frmExpiredLicence = Nothing
                        ' Rejecting the dialog aborts the connect, although Database has already
                        ' been assigned and initialised.
                        Return False
                    End If
                End If
            Loop Until gateopen = False
        End If

        Return True
    End Function

    ''' <summary>
    ''' The DBType setting is stored as a string. The numeric values 1 and 2 are cast directly to
    ''' DBTypes, and anything else yields SQLite: "7", "abc" and "" all yield SQLite.
    ''' </summary>
    Public Function GetDBType() As clsDatenbank.DBTypes
        'Der DB Typ ist optional
        Dim DBtype As String = My.Settings.DBType
        Dim int_DBtype As Integer

        If IsNumeric(DBtype) Then
            int_DBtype = CInt(DBtype)
            If int_DBtype >= 1 And int_DBtype <= 2 Then
                Return CType(int_DBtype, clsDatenbank.DBTypes)
            Else
                Return clsDatenbank.DBTypes.SQLite
            End If
        Else
            Return clsDatenbank.DBTypes.SQLite
        End If
    End Function

    ''' <summary>
    ''' Reads the connection parameters for the configured type from the settings and delegates to
    ''' ConnectToDatabase, returning its Boolean.
    ''' </summary>
    Public Function Autoconnect()
        Dim dbtype As clsDatenbank.DBTypes = GetDBType()

        If dbtype = clsDatenbank.DBTypes.SQLite Then

            ' An empty saved path makes ConnectToDatabase return False at once without a message.
            Dim DBName As String = My.Settings.DBAutoconnectpath
            Return ConnectToDatabase(dbtype, DBName, "", "", "", "")

        ElseIf dbtype = clsDatenbank.DBTypes.PostgreSQL Then

            Dim DBServer As String = My.Settings.PostgreSQL_server
            Dim DBport As String = My.Settings.PostgreSQL_port
            Dim DBName As String = My.Settings.PostgreSQL_dbname
            Dim DBusername As String = My.Settings.PostgreSQL_username
            ' Only the password goes through CodeString; server, port, database name and user are
            ' used as stored.
            Dim DBpassword As String = CodeString(My.Settings.PostgreSQL_password, False, False, True)
            Return ConnectToDatabase(dbtype, DBName, DBServer, DBport, DBusername, DBpassword)

        Else
            Return False
        End If
    End Function
#End Region

#Region "Login"
    ''' <summary>
    ''' The login dialog is expected to set DBBenutzer. Success is judged only by whether DBBenutzer
    ''' is non-Nothing after the dialog closes, and the default form instance is then discarded.
    ''' </summary>
    Private Function Login() As Boolean
        frmLogin.ShowDialog(frmMain)
        frmLogin = Nothing
        If IsNothing(DBBenutzer) Then
            Return False
        End If

        Return True
    End Function
#End Region

#Region "Benutzer"
    ''' <summary>
    ''' Creates a blank clsBenutzer per row and fills it with Load by the row's key, so each user
    ''' costs one more query. Any exception is swallowed, and the users collected so far are
    ''' returned, possibly none.
    ''' </summary>
    Function BenutzerLoadAll() As List(Of clsBenutzer)
        Dim ErgListe As New List(Of clsBenutzer)
        Try
            Dim SQLString = "SELECT * FROM benutzer"
            ' GetDataset returns its rows in a table named "table".
            Dim tmpds As DataSet = Database.DBSpecial.GetDataset(SQLString, False)
            If tmpds.Tables("table").Rows.Count > 0 Then
                For i = 0 To tmpds.Tables("table").Rows.Count - 1
                    Dim tmpBenutzer As New clsBenutzer(0, "", "", Nothing, "", "", "", "", "")
                    tmpBenutzer.Load(tmpds.Tables("table").Rows(i)("key"))
                    ErgListe.Add(tmpBenutzer)
                Next
            End If

        Catch
        End Try
        Return ErgListe
    End Function

    ''' <summary>
    ''' Erzeugt einen Rechtestring für die Datenbank
    ''' </summary>
    ''' <param name="Benutzer"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GenerateRightString(ByVal Benutzer As clsBenutzer) As String
        ' Builds "group,right,1|0,...;" by reflection over the properties of Rechtgruppe and of
        ' each group object; every group ends with ";", including the last. Example: group "a"
        ' with x=True and y=False gives "a,x,1,y,0;".
        Dim ReturnString As String = ""
        ' loops - rechtegruppe (stammdaten, administration, weiteres)
        '      loops - einzelrechte ohne group, parent, timestamp
        For Each rightGroupprop As Reflection.PropertyInfo In Benutzer.Rechtgruppe.GetType.GetProperties()
            Dim rightgroupname As String = rightGroupprop.Name
            ReturnString &= rightgroupname
            ' CallByName fetches the group object by its property name so that the group's own
            ' properties can be listed. GetRightsFromString matches by name, so property order
            ' does not matter.
            For Each rightprop As Reflection.PropertyInfo In CallByName(Benutzer.Rechtgruppe, rightgroupname, CallType.Get).GetType.GetProperties()
                Dim rightname As String = ""
                Dim rightvalue As Integer = 0
                rightname = rightprop.Name
                ' Each right is reduced to a Boolean with CBool and stored as 1 or 0.
                rightvalue = IIf(CBool(CallByName(CallByName(Benutzer.Rechtgruppe, rightgroupname, CallType.Get), rightname, CallType.Get)), 1, 0)
                ReturnString &= "," & rightname & "," & CStr(rightvalue)
            Next
            ReturnString &= ";"
        Next
        Return ReturnString
    End Function

    ''' <summary>
    ''' Reverses GenerateRightString. The segments between ";" are groups, the first field of each
    ''' is the group name and the following fields come in name/value pairs. The trailing ";" leaves
    ''' an empty last segment whose inner loop does not run.
    ''' </summary>
    Function GetRightsFromString(ByVal rightString As String) As clsRechtgruppe
        Dim Rechtgruppe As New clsRechtgruppe
        Dim rStrings() As String = Split(rightString, ";")
        For i = 0 To rStrings.Length - 1 Step 1
            Dim uStrings() As String = Split(rStrings(i), ",")
            Dim groupname As String = uStrings(0)
            For ii = 1 To uStrings.Length - 1 Step 2
                Dim rightname As String = uStrings(ii)
                ' Val turns "1" into 1 and non-numeric text into 0, and CallByName converts the
                ' integer on assignment to the property.
                Dim rightvalue As Integer = Val(uStrings(ii + 1))
                Try
                    ' Unknown group or right names are swallowed, so rights absent from the string
                    ' keep the defaults of a new clsRechtgruppe.
                    CallByName(CallByName(Rechtgruppe, groupname, CallType.Get), rightname, CallType.Set, rightvalue)
                Catch
                End Try
            Next
        Next
        Return Rechtgruppe
    End Function

    ''' <summary>
    ''' Prüft ob der angemeldete Benutzer das passende Recht hat, zeigt die Meldung falls gefordert oder gibt Sie als ByRef (Meldungstext) zurück
    ''' </summary>
    ''' <param name="rightGroup">Rechtgruppe, die geprüft werden soll (suchen, eintragen, etc.)</param>
    ''' <param name="right">Recht, das geprüft werden soll, Beispiel: Recht "Löschen" innerhalb der Gruppe "kopf"</param>
    ''' <param name="ShowMessage">Zeigt die Meldung, wenn es nicht berechtigt ist</param>
    ''' <param name="MessageText">Meldungstext wird zurückgegeben, wenn ShowMessage = False</param>
    ''' <returns>Boolean, ja oder nein</returns>
    ''' <remarks></remarks>
    Function CheckRight(ByVal rightGroup As rightGroups, ByVal right As rights, ByVal ShowMessage As Boolean, Optional ByRef MessageText As String = "") As Boolean
        ' A user with key 0 passes every check. The enum names are used both as property names for
        ' CallByName and as translation keys for the message, so they must match both.
        If DBBenutzer.key <> 0 And CallByName(CallByName(DBBenutzer.Rechtgruppe, rightGroup.ToString, CallType.Get), right.ToString, CallType.Get) = False Then
            ' MessageText is filled only on a denial and is returned even when the message is also
            ' shown.
            MessageText = ml.getML("message013", {ml.getML(rightGroup.ToString()), ml.getML(right.ToString())})
            If ShowMessage = True Then
                MessageBox.Show(MessageText, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return False
        Else
            Return True
        End If
    End Function
#End Region

    ''' <summary>
    ''' Doubles single quotes so the value can sit inside a '...' SQL literal, for example it's
    ''' becomes it''s. The caller must add the surrounding quotes.
    ''' </summary>
    Public Function SQLConform(parameter As String) As String
        parameter = Replace(parameter, "'", "''")
        Return parameter
    End Function

#Region "ConvertDB"
    ''' <summary>
    ''' Imports an older Access database from OpenAccessDB into the current Database in this order:
    ''' version check, load carriers, exchange partners, a synthetic MYSELF partner, then every
    ''' movement as a header row plus one line row inside a transaction.
    ''' </summary>
    Public Sub ConvertDatabase(sourceDB As String, Masterform As Form)
        'GUI variables
        Dim progressdescription As String = ""

        'List of keys form new tables
        Dim keys_lt As New List(Of Integer)
        ' keys_lt and keys_tp record the old keys in insertion order. The movement import uses
        ' list position + 1 as the new key, which presumes empty target tables whose keys start at
        ' 1 and rise by one.
        Dim keys_tp As New List(Of Integer)

        'Open DB
        Masterform.Cursor = Cursors.WaitCursor
        Dim DB As DataSet = OpenAccessDB(sourceDB)
        Masterform.Cursor = Cursors.Default

        'Check DB version
        Dim dt_system As DataTable = DB.Tables("system")
        ' Only versions 2.5.1 and 2.5.2 are accepted. A system table without a "version" row
        ' passes without a check.
        For i = 0 To dt_system.Rows.Count - 1 Step 1
            If dt_system.Rows(i)("text") = "version" Then
                If Not (dt_system.Rows(i)("wert") = "2.5.1" Or dt_system.Rows(i)("wert") = "2.5.2") Then
                    MessageBox.Show(ml.getML("message037", {"2.5.1"}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            End If
        Next
        dt_system = Nothing

        'Transfer Ladungsträger
        Masterform.Cursor = Cursors.WaitCursor
        Dim dt_ladungstraeger As DataTable = DB.Tables("ladungstraeger") ' Tabelle auslesen
        keys_lt.Clear()
        progressdescription = ml.getML("LTimport") ' progessdisplay
        For i As Integer = 0 To dt_ladungstraeger.Rows.Count - 1 Step 1 ' Durchlaufe alle Datensätze der Ladungsträger Tabelle
            'display progress
            If dt_ladungstraeger.Rows.Count < 100 Then
                ' Below 100 rows every row updates the progress bar; otherwise it updates every
                ' Count\100 rows. For 250 rows, 250\100=2, so every second row triggers about 125
                ' updates. The partner and movement loops use the same scheme.
                frmProgressbar.FillProgress(i + 1, dt_ladungstraeger.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_ladungstraeger.Rows.Count, Masterform, False)
            ElseIf (i + 1) Mod (dt_ladungstraeger.Rows.Count \ 100) = 0 Then
                frmProgressbar.FillProgress(i + 1, dt_ladungstraeger.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_ladungstraeger.Rows.Count, Masterform, False)
            End If
            'Transfer datarecord
            Dim ltdb As New clsLadungstraeger
            ltdb.kurzbez = dt_ladungstraeger.Rows(i)("pal_bezeichnung").ToString
            ltdb.bez1 = dt_ladungstraeger.Rows(i)("pal_bemerkung").ToString
            ' Each carrier is written to the new database on its own, outside any transaction.
            ltdb.Update()
            keys_lt.Add(CInt(dt_ladungstraeger.Rows(i)("pal_key")))
        Next
        dt_ladungstraeger = Nothing

        'Transfer Tauschpartner
        Dim dt_tauschpartner As DataTable = DB.Tables("tauschpartner")
        keys_tp.Clear()
        progressdescription = ml.getML("TPimport") ' progessdisplay
        For i As Integer = 0 To dt_tauschpartner.Rows.Count - 1 Step 1 ' Durchlaufe alle Datensätze der Tauschpartner Tabelle
            'display progress
            If dt_tauschpartner.Rows.Count < 100 Then
                frmProgressbar.FillProgress(i + 1, dt_tauschpartner.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_tauschpartner.Rows.Count, Masterform, False)
            ElseIf (i + 1) Mod (dt_tauschpartner.Rows.Count \ 100) = 0 Then
                frmProgressbar.FillProgress(i + 1, dt_tauschpartner.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_tauschpartner.Rows.Count, Masterform, False)
            End If
            'Transfer datarecord
            Dim tpdb As New clsTauschpartner
            tpdb.kurzbez = dt_tauschpartner.Rows(i)("kurzbez").ToString
            'bez1 + anschrift
            Dim AnschriftLines() As String = dt_tauschpartner.Rows(i)("anschrift").ToString.Replace(ControlChars.CrLf, "|").Replace("||", "|").Replace("||", "|").Replace("||", "|").Replace("||", "|").Split(CType("|", Char))
            If AnschriftLines.Length - 1 >= 0 Then
                tpdb.bez1 = AnschriftLines(0)
            End If
            If AnschriftLines.Length - 1 >= 1 Then
                tpdb.bez2 = AnschriftLines(1)
            End If
            If AnschriftLines.Length - 1 >= 2 Then
                tpdb.strasse = AnschriftLines(2)
            End If
            If AnschriftLines.Length - 1 >= 3 Then
                tpdb.ort = AnschriftLines(3)
            End If

            tpdb.text_info = dt_tauschpartner.Rows(i)("text_info").ToString
            tpdb.text_auswertung = dt_tauschpartner.Rows(i)("text_extern").ToString
            tpdb.text_tauschbeleg = dt_tauschpartner.Rows(i)("text_quittung").ToString
            tpdb.Update()
            ' The old partner key is taken from mandant_key and looked up later via keys_tp.
            keys_tp.Add(CInt(dt_tauschpartner.Rows(i)("mandant_key")))
            tpdb = Nothing
        Next
        'Add MYSELF TauschPartner
        Dim MyselfTP As New clsTauschpartner
        ' MYSELF becomes tp1 of every imported movement; its key is read from the object after
        ' Update stores it.
        MyselfTP.kurzbez = "MYSELF"
        MyselfTP.bez1 = "MYSELF"
        Dim stamp As Integer = GetTimestamp(Now)
        MyselfTP.Update()
        Dim MyselfTPkey As Integer = MyselfTP.key
        dt_tauschpartner = Nothing

        'Transfer Bewegungen
        Dim dt_bewegungen As DataTable = DB.Tables("bewegungen")
        ' Only the movement inserts share one transaction, committed after the loop.
        Database.Transaction(True)
        progressdescription = ml.getML("BWimport") ' progessdisplay
        For i As Integer = 0 To dt_bewegungen.Rows.Count - 1 Step 1 ' Durchlaufe alle Datensätze der Bewegungen Tabelle
            'display progress
            If dt_bewegungen.Rows.Count < 100 Then
                frmProgressbar.FillProgress(i + 1, dt_bewegungen.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_bewegungen.Rows.Count, Masterform, False)
            ElseIf (i + 1) Mod (dt_bewegungen.Rows.Count \ 100) = 0 Then
                frmProgressbar.FillProgress(i + 1, dt_bewegungen.Rows.Count, progressdescription & " " & (i + 1) & "/" & dt_bewegungen.Rows.Count, Masterform, False)
            End If
            'Transfer datarecord
            Dim cmdInsertBW As String
            Dim datum_clean As Date
            Dim edit_time_clean As Date

            If IsDBNull(dt_bewegungen.Rows(i)("create_time")) Then
                ' A missing create or edit time is replaced by a fixed constant date, so
                ' GetTimestamp always receives a value.
                datum_clean = New Date(621355968000000000)
            Else
                datum_clean = CDate(dt_bewegungen.Rows(i)("create_time").ToString)
            End If
            If IsDBNull(dt_bewegungen.Rows(i)("edit_time")) Then
                edit_time_clean = New Date(621355968000000000)
            Else
                edit_time_clean = CDate(dt_bewegungen.Rows(i)("edit_time").ToString)
            End If
            ' The old movement zeit becomes the header time and tp2 is the mapped partner. An old
            ' mandant_key not found in keys_tp gives IndexOf -1 + 1 = 0, and the old "benutzer"
            ' value lands in userfield1.
            cmdInsertBW = "INSERT INTO bewegungen_kopf " & _
                            "(belegnr, text, zeit, tp1_key, tp2_key, create_user, create_time, edit_user, edit_time, userfield1, userfield2, userfield3) " & _
                            "VALUES" & _
                            " ('" & SQLConform(dt_bewegungen.Rows(i)("ls_nr").ToString) & "', " & _
                            "'', " & _
                            GetTimestamp(CDate(dt_bewegungen.Rows(i)("zeit"))) & ", " & _
                            MyselfTPkey & ", " & _
                            keys_tp.IndexOf(CInt(dt_bewegungen.Rows(i)("mandant_key"))) + 1 & ", " & _
                            "'" & SQLConform(dt_bewegungen.Rows(i)("create_user").ToString) & "', " & _
                            GetTimestamp(datum_clean) & ", " & _
                            "'" & SQLConform(dt_bewegungen.Rows(i)("edit_user").ToString) & "', " & _
                            GetTimestamp(edit_time_clean) & ", " & _
                            "'" & SQLConform(dt_bewegungen.Rows(i)("benutzer").ToString) & "', " & _
                            "'', " & _
                            "'')"
            Dim kopfkey As Integer = 0
            ' kopfkey is passed in and then used as the header key of the line insert, so this
            ' call is expected to fill it with the new header's key.
            Database.DBSpecial.ExecuteNonQuery(cmdInsertBW, kopfkey, True, True)
            ' eingang and ausgang are concatenated unquoted into tp1_lt and tp2_lt, so they must
            ' be numeric in the source.
            cmdInsertBW = "INSERT INTO bewegungen " & _
                            "(bewegungen_kopf_key, lt_key, tp1_lt, tp2_lt, bemerkung) " & _
                            "VALUES" & _
                            " (" & kopfkey & ", " & _
                            keys_lt.IndexOf(CInt(dt_bewegungen.Rows(i)("pal_key"))) + 1 & ", " & _
                            dt_bewegungen.Rows(i)("eingang") & ", " & _
                            dt_bewegungen.Rows(i)("ausgang") & ", " & _
                            "'" & SQLConform(dt_bewegungen.Rows(i)("bemerkung").ToString) & "')"
            Database.DBSpecial.ExecuteNonQuery(cmdInsertBW, -1, True, True)
        Next
        ' Leaves the progress display at 1 of 1 with an empty text.
        frmProgressbar.FillProgress(1, 1, "", Masterform, False)
        Database.Transaction(False)

        dt_bewegungen = Nothing

        Masterform.Cursor = Cursors.Default
        MessageBox.Show(ml.getML("ConvertSuccess"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "Backup and Restore"
    ''' <summary>
    ''' Writes a text backup: a header, then per table one INSERT statement per row built from
    ''' column metadata, and a MAXKEY line for tables with a key column. Exceptions are not caught
    ''' here; they reach the caller.
    ''' </summary>
    Public Function BackupDatabase(ByVal backuppath As String, ByVal Form As Form) As Boolean

        Dim cmdGetColumnsDBType As String = ""
        Dim columnnameFieldname As String = ""
        Dim columndatatype As String = ""

        ' Each database type has its own column query and field names for the column name and
        ' type. Any other type leaves the query empty.
        If Database.DBType = clsDatenbank.DBTypes.SQLite Then
            cmdGetColumnsDBType = "PRAGMA table_info(%TABLENAME%)"
            columnnameFieldname = "name"
            columndatatype = "type"
        ElseIf Database.DBType = clsDatenbank.DBTypes.PostgreSQL Then
            cmdGetColumnsDBType = "SELECT * FROM information_schema.columns WHERE table_schema = 'public' AND table_name = '%TABLENAME%'"
            columnnameFieldname = "column_name"
            columndatatype = "data_type"
        End If

        Dim createdate As Date = Now
        ' The file name has a timestamp to the second, and File.CreateText overwrites, so two
        ' backups in the same second share one file.
        Dim filedatestring As String = Format(createdate, "yyyyMMddHHmmss")

        ' Create the file, or overwrite if the file exists.
        If Not Directory.Exists(backuppath) Then
            Directory.CreateDirectory(backuppath)
        End If

        ' The folder and file name are joined with a backslash.
        Dim backupfile As String = backuppath & "\" & "Palettenkonto_v3_Backup_" & filedatestring & ".pkt3backup"
        Dim sw As StreamWriter = File.CreateText(backupfile)

        'Build Header
        Dim HeaderDBName = ""
        Dim HeaderDBType = ""
        If Database.DBType = clsDatenbank.DBTypes.SQLite Then
            HeaderDBName = Database.DBName
            HeaderDBType = [Enum].GetName(Database.DBType.GetType, Database.DBType)
        ElseIf Database.DBType = clsDatenbank.DBTypes.PostgreSQL Then
            HeaderDBName = Database.DBName & "@" & Database.DBServer
            HeaderDBType = [Enum].GetName(Database.DBType.GetType, Database.DBType)
        End If
        ' Header lines start with "--", which RestoreDatabase skips.
        sw.WriteLine("-- Backup File Palettenkonto " & Application.ProductVersion & " (" & Format(createdate, "dd.MM.yyyy HH:mm:ss") & ")" & _
                       ControlChars.CrLf & _
                       "-- Source Database: " & HeaderDBName & " (" & HeaderDBType & ")")
        sw.Flush()
        ' The file is closed and reopened in append mode for the table data.
        sw.Close()

        sw = File.AppendText(backupfile)
        ' The resource lists "table|keycolumn" entries separated by commas. Each entry needs the
        ' "|" because arrTables(1) is read below, and an empty key column skips MAXKEY.
        Dim tablestoMigrate() As String = Split(My.Resources.db_migrate_tables, ",")
        ' Each table gets an equal share of 100 percent. With 4 tables each gets 25, table t
        ' starts at 25*t, and row 10 of 20 adds 10/(20/25)=12.5, giving 25*t+12.5.
        Dim tableinprocent As Double = (100 / tablestoMigrate.Count)
        For t As Integer = 0 To tablestoMigrate.Count - 1 Step 1
            Dim processpercent As Double = tableinprocent * t
            Dim arrTables() As String = Split(tablestoMigrate(t), "|")
            sw.WriteLine("-- Table: " & arrTables(0))

            Dim GetColumnsCMD As String = cmdGetColumnsDBType.Replace("%TABLENAME%", arrTables(0))
            ' If the column query returns nothing, for example for a missing table, no rows are
            ' written, but MAXKEY is still attempted.
            Dim columnsdataset As DataTable = Database.DBSpecial.GetDataset(GetColumnsCMD, False).Tables("table")
            If columnsdataset.Rows.Count > 0 Then
                Dim tablerows As DataTable = Database.DBSpecial.GetDataset("SELECT * FROM " & arrTables(0), False).Tables("table")
                If tablerows.Rows.Count > 0 Then
                    For r As Integer = 0 To tablerows.Rows.Count - 1 Step 1
                        'Update progress
                        Dim stepinrows As Double = ((r + 1) / (tablerows.Rows.Count / tableinprocent))
                        frmProgressbar.FillProgress(processpercent + stepinrows, 100, ml.getML("backupprocess") & " " & Format(processpercent + stepinrows, "0") & "%", Form, False)

                        Dim insertstring As String = "INSERT INTO " & arrTables(0) & " ("
                        For c As Integer = 0 To columnsdataset.Rows.Count - 1 Step 1
                            Dim insertkey As String = CStr(columnsdataset.Rows(c)(columnnameFieldname))
                            insertstring &= insertkey
                            If c < (columnsdataset.Rows.Count - 1) Then
                                insertstring &= ", "
                            End If
                        Next
                        insertstring &= ") VALUES ("
                        For c As Integer = 0 To columnsdataset.Rows.Count - 1 Step 1
                            ' Only columns whose type is "text" or "string", in any case, are
                            ' quoted. NULL becomes '' in quoted columns and 0 in the others.
                            Dim stringfield As Boolean = IIf(columnsdataset.Rows(c)(columndatatype).ToString.ToLower = "text" Or columnsdataset.Rows(c)(columndatatype).ToString.ToLower = "string", True, False)
                            Dim AppendString As String = IIf(stringfield, "'", "")
                            insertstring &= AppendString
                            Dim keyName As String = CStr(columnsdataset.Rows(c)(columnnameFieldname))
                            If stringfield Then
                                insertstring &= If(IsDBNull(tablerows.Rows(r)(keyName)), "", SQLConform(CStr(tablerows.Rows(r)(keyName))))
                            Else
                                insertstring &= If(IsDBNull(tablerows.Rows(r)(keyName)), 0, SQLConform(CStr(tablerows.Rows(r)(keyName))))
                            End If

                            insertstring &= AppendString
                            If c < (columnsdataset.Rows.Count - 1) Then
                                insertstring &= ", "
                            End If
                        Next
                        insertstring &= ");"
                        ' CRLF pairs inside values are replaced by a marker so each statement
                        ' stays on one line; RestoreDatabase turns the marker back into CRLF.
                        If insertstring.IndexOf(ControlChars.CrLf) > -1 Then
                            insertstring = insertstring.Replace(ControlChars.CrLf, "%**vbcrlf**%")
                        End If
                        sw.WriteLine(insertstring)
                    Next
                End If
            End If


            ' Writes "-- MAXKEY |table|keycolumn|n" only when the table has a non-null maximum
            ' key. RestoreDatabase reads fields 1 to 3 of this line.
            If arrTables(1) <> "" Then
                Dim maxkey As Integer = 0
                Dim cmdSelectMaxKey As String = "SELECT max(" & arrTables(1) & ") AS maxkey FROM " & arrTables(0)
                Dim dt As DataTable = Database.DBSpecial.GetDataset(cmdSelectMaxKey, False).Tables("table")
                If dt.Rows.Count = 1 Then
                    If Not IsDBNull(dt.Rows(0)("maxkey")) Then
                        maxkey = CInt(dt.Rows(0)("maxkey"))
                        sw.WriteLine("-- MAXKEY |" & arrTables(0) & "|" & arrTables(1) & "|" & maxkey.ToString)
                    End If
                End If
            End If
        Next

        frmProgressbar.FillProgress(100, 100, ml.getML("backupprocess") & " 100", Form, False)

        sw.Flush()
        sw.Close()

        Return True
    End Function

    ''' <summary>
    ''' First empties the system table outside the transaction, then replays the backup inside one.
    ''' Any exception, or any failing statement, returns False.
    ''' </summary>
    Public Function RestoreDatabase(ByVal backupfile As String, ByVal Form As Form) As Boolean
        Dim Count As Integer = 0
        Try
            'Clear system Table
            Dim SQLString As String = ""

            SQLString = "DELETE FROM system"
            If Database.DBSpecial.ExecuteNonQuery(SQLString, -1, False, False) = False Then
                Return False
            End If

            'Begin Transaction
            Database.Transaction(True)

            'File-LineCount
            Dim lines() As String = File.ReadAllLines(backupfile)
            Dim ReadText As String
            Dim linecount As Integer = lines.Length
            Dim reader As System.IO.StreamReader
            reader = New StreamReader(backupfile)
            Do
                Count += 1
                Dim updateCount As Integer = CInt(linecount / 100)
                Dim percent As Integer = CInt(Count / CDbl(linecount / 100.0))
                If updateCount > 0 AndAlso Count Mod updateCount = 0 Then
                    frmProgressbar.FillProgress(percent, 100, ml.getML("restoreprocess") & " " & Format(percent, "0") & "%", Form, False)
                End If
                ReadText = reader.ReadLine()
                If Not IsNothing(ReadText) Then
                    ' For SQLite it sets sqlite_sequence to the saved maximum so new keys continue
                    ' above it. For PostgreSQL it restarts the sequence named table_keycolumn_seq
                    ' at maximum + 1, and that result is not checked.
                    If ReadText.StartsWith("-- MAXKEY") Then
                        Dim maxkeyarr As String() = Split(ReadText, "|")
                        If Database.DBType = clsDatenbank.DBTypes.SQLite Then
                            If Database.DBSpecial.ExecuteNonQuery("UPDATE sqlite_sequence SET seq=" & CLng(maxkeyarr(3)) & " WHERE name='" & maxkeyarr(1) & "';", -1, True, True) = False Then
                                Return False
                            End If
                        ElseIf Database.DBType = clsDatenbank.DBTypes.PostgreSQL Then
                            Database.DBSpecial.ExecuteNonQuery("ALTER SEQUENCE " & maxkeyarr(1) & "_" & maxkeyarr(2) & "_seq RESTART WITH " & CLng(maxkeyarr(3)) + 1 & ";", -1, True, True)
                        End If
                    ElseIf Not ReadText.StartsWith("--") And ReadText <> "" Then
                        If ReadText.IndexOf("%**vbcrlf**%") > -1 Then
                            ReadText = ReadText.Replace("%**vbcrlf**%", ControlChars.CrLf)
                        End If
                        If Database.DBSpecial.ExecuteNonQuery(ReadText, -1, True, True) = False Then
                            ' A failing statement returns False at once, before the transaction is
                            ' closed.
                            Return False
                        End If
                    End If
                End If
            Loop Until ReadText Is Nothing
            reader.Close()

            'Close Transaction
            Database.Transaction(False)

            frmProgressbar.FillProgress(100, 100, ml.getML("restoreprocess") & " 100", Form, False)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "Dummydaten"
    ''' <summary>
    ''' Testdaten: legt auf Wunsch Tauschpartner und Ladungsträger aus dummy_TP/dummy_LT an, dann Count zufällige Buchungen
    ''' zwischen vorhandenen Tauschpartnern. Keine äußere Transaktion: UpdateComplete öffnet selbst eine.
    ''' </summary>
    Public Sub generateDUMMYdata(ByVal CreateTPLT As Boolean, ByVal Count As Long)
        If CreateTPLT Then
            ' Splits on LF and trims CR, so resources with either line ending work. Every TP line
            ' needs seven ";" fields and every LT line three, or indexing fails.
            For Each line As String In Split(My.Resources.dummy_TP, vbLf)
                line = line.Trim(ControlChars.Cr)
                If line = "" Then Continue For
                Dim f() As String = Split(line, ";")
                Dim tp As New clsTauschpartner
                tp.kurzbez = f(0) : tp.bez1 = f(1) : tp.bez2 = f(2) : tp.strasse = f(3) : tp.land = f(4) : tp.plz = f(5) : tp.ort = f(6)
                tp.Update()
            Next
            For Each line As String In Split(My.Resources.dummy_LT, vbLf)
                line = line.Trim(ControlChars.Cr)
                If line = "" Then Continue For
                Dim f() As String = Split(line, ";")
                Dim lt As New clsLadungstraeger
                lt.kurzbez = f(0) : lt.bez1 = f(1) : lt.bez2 = f(2)
                lt.Update()
            Next
        End If

        ' Only partners and carriers with killed = 0 are used for bookings.
        Dim tpkeys As DataTable = Database.DBSpecial.GetDataset("SELECT key FROM tauschpartner WHERE killed = 0", False).Tables("table")
        Dim ltkeys As DataTable = Database.DBSpecial.GetDataset("SELECT key FROM ladungstraeger WHERE killed = 0", False).Tables("table")
        ' Two partners are required because tp1 and tp2 must differ, and one carrier is required.
        ' Otherwise no bookings are made, though master data may already have been created.
        If tpkeys.Rows.Count < 2 Or ltkeys.Rows.Count = 0 Then Exit Sub

        Dim rnd As New Random
        For i As Long = 1 To Count
            ' rnd.Next(n) yields a row index from 0 to n-1.
            Dim tp1 As Integer = CInt(tpkeys.Rows(rnd.Next(tpkeys.Rows.Count))("key"))
            Dim tp2 As Integer
            Do
                tp2 = CInt(tpkeys.Rows(rnd.Next(tpkeys.Rows.Count))("key"))
            Loop While tp2 = tp1
            ' The booking time lies between 0 and 525599 minutes before now.
            Dim buchung As New clsBuchung(tp1, tp2, Now.AddMinutes(-rnd.Next(525600)))
            buchung.belegnr = "DUMMY" & i
            ' Next(1, 4) excludes 4, so each booking gets 1 to 3 lines, each with a random carrier
            ' and random amounts from 0 to 33 and from 1 to 33.
            For n As Integer = 1 To rnd.Next(1, 4)
                buchung.AddBewegung(0, CInt(ltkeys.Rows(rnd.Next(ltkeys.Rows.Count))("key")), rnd.Next(0, 34), 1, rnd.Next(1, 34), 1, "")
            Next
            buchung.UpdateComplete()
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Drops the shared connection, marks the status as disconnected and writes a log entry. It
    ''' then offers to open the log, and the End statement terminates the application, so callers
    ''' never resume.
    ''' </summary>
    Sub HandleDBError(ByVal FunctionName As String, ByVal ErrorDescription As String, ByVal SQLStatement As String, DBName As String, DBType As String)
        Database = Nothing
        frmMain.SetDbStatus(False)

        Dim logtext As String = ""
        logtext = Format(Now, "yyyy-MM-dd HH:mm:ss") & " - ERRORLOG Palettenkonto " & Application.ProductVersion & ControlChars.CrLf & _
                           "Datenbank: " & DBName & " (" & DBType & ")" & ControlChars.CrLf
        logtext &= "Error in '" & FunctionName & "'" & ControlChars.CrLf
        logtext &= "Error Description: " & ErrorDescription & ControlChars.CrLf
        logtext &= "Last Statement: " & SQLStatement & ControlChars.CrLf & ControlChars.CrLf
        ' WriteLog returns the log file name, or an empty string when nothing was written. An
        ' empty name falls back to a message with only the error description.
        Dim LogFileName As String = WriteLog("Palettenkonto_DBErrorLog", logtext)
        If LogFileName <> "" Then
            If MessageBox.Show(ml.getML("message053", {(LogFileName)}), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = MsgBoxResult.Yes Then
                Dim prc As New System.Diagnostics.ProcessStartInfo
                ' The path is wrapped in quotes so a log path containing spaces reaches the text
                ' editor as one argument.
                prc.Arguments = """" & LogFileName & """"
                prc.FileName = "notepad.exe"
                System.Diagnostics.Process.Start(prc)
            End If
        Else
            MessageBox.Show(ml.getML("message003", {ErrorDescription}), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        End
    End Sub
End Module

''' <summary>
''' The jobs of menu Datenbank on SQLite and PostgreSQL: create, connect, backup, restore, compress,
''' version refresh and dummy data, run through the program's own code.
''' </summary>
Public Class DatabaseTests
    ''' <summary>
    ''' The program's default settings object; these tests write to it before calling program code,
    ''' and that code reads the same object.
    ''' </summary>
    Private ReadOnly Property Settings As Palettenkonto_v3.My.MySettings
        Get
            Return Palettenkonto_v3.My.MySettings.Default
        End Get
    End Property

    ''' <summary>
    ''' The default frmMain instance from My.Forms, which ShowMain and the tests share; VB creates a
    ''' new instance on the first access after the old one is disposed, so closing the window at the
    ''' end of a test gives the next test a new one.
    ''' </summary>
    Private ReadOnly Property Main As frmMain
        Get
            Return Palettenkonto_v3.My.MyProject.Forms.frmMain
        End Get
    End Property

    ''' <summary>The version the program compares and stores (its own Application.ProductVersion).</summary>
    Private ReadOnly Property ProgramVersion As String
        Get
            ' The version comes from the AssemblyInformationalVersionAttribute of the program's
            ' assembly; Single throws unless exactly one such attribute exists. The tests compare
            ' it with the "version" value the program writes into a database.
            Return GetType(frmMain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyInformationalVersionAttribute), False).Cast(Of Reflection.AssemblyInformationalVersionAttribute).Single.InformationalVersion
        End Get
    End Property

    ''' <summary>Shows a fresh main window without connecting.</summary>
    Private Function ShowMain(Optional NoAutoconnect As Boolean = True) As frmMain
        ' A handler is registered so that any frmTip that appears is closed at once and cannot
        ' block the test.
        FormHandlers("frmTip") = Sub(t) t.Close()
        Dim f As frmMain = Main
        ' StartParams is shared through the type, so the key is removed first; otherwise a "True"
        ' left by an earlier call would still suppress autoconnect when NoAutoconnect is False.
        frmMain.StartParams.Remove("NoAutoconnect")
        If NoAutoconnect Then frmMain.StartParams("NoAutoconnect") = "True"
        f.Show()
        ' DoEvents lets the window's load and show handlers run before the caller goes on.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>The next file dialog gets this file name and OK.</summary>
    Private Sub AnswerFileDialog(dlg As FileDialog, file As String)
        ' The handler sets the file name on the given dialog component and then closes the dialog
        ' form with OK, so the menu code continues as if the user had picked that file.
        FormHandlers("DialogForm") = Sub(d)
                                         dlg.FileName = file
                                         d.DialogResult = DialogResult.OK
                                     End Sub
    End Sub

    ''' <summary>A new PostgreSQL database made by the program, connected with the values of the settings.</summary>
    Private Function NewPGDB() As String
        TestEnv.Init()
        ' The "N" format gives 32 hex digits without hyphens, so each call makes a new database
        ' name that cannot clash with another test's database.
        Dim name As String = "pkt3test_" & Guid.NewGuid.ToString("N")
        Settings.PostgreSQL_server = "127.0.0.1"
        ' The PKT3_PGPORT environment variable selects the server port; when it is unset, the
        ' fixed fallback is used.
        Settings.PostgreSQL_port = If(Environment.GetEnvironmentVariable("PKT3_PGPORT"), "55433")
        Settings.PostgreSQL_username = "postgres"
        Settings.PostgreSQL_password = ""
        Settings.PostgreSQL_dbname = name
        Dim db As New clsDBPostgreSQL(name, Settings.PostgreSQL_server, Settings.PostgreSQL_port, Settings.PostgreSQL_username, "")
        ' TestConnection returns "" once the database exists (as the round-trip test shows), so a
        ' non-empty result here means the name is still free.
        Assert.NotEqual("", db.TestConnection)
        ' DBCreate returns "" on success, which the assertion requires.
        Assert.Equal("", db.DBCreate)
        ' The program's own connect routine then sets the global Database from the same settings
        ' values.
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.PostgreSQL, name, Settings.PostgreSQL_server, Settings.PostgreSQL_port, Settings.PostgreSQL_username, ""))
        Return name
    End Function

    ''' <summary>
    ''' Dump runs the query, joins each row's values with "|" and sorts the rows ordinally before
    ''' joining them with LF, so two databases with the same data compare equal whatever row order
    ''' they return; for example, rows (2,"B") and (1,"A") give "1|A" LF "2|B". Ordinal sorting puts
    ''' "10" before "2".
    ''' </summary>
    Private Function Dump(sql As String) As String
        Dim lines As New List(Of String)
        For Each r As DataRow In Database.DBSpecial.GetDataset(sql, False).Tables("table").Rows
            lines.Add(String.Join("|", r.ItemArray.Select(Function(v) v.ToString)))
        Next
        lines.Sort(StringComparer.Ordinal)
        Return String.Join(vbLf, lines)
    End Function

    ''' <summary>Partners, carriers, bookings and the balance of every partner against all others.</summary>
    Private Function Snapshot() As String
        ' The partner keys and carrier keys become comma-separated lists, which are the form
        ' GetKontoSaldoSQL takes here.
        Dim tp As String = Dump("SELECT key FROM tauschpartner").Replace(vbLf, ",")
        Dim lt As String = Dump("SELECT key FROM ladungstraeger").Replace(vbLf, ",")
        ' The partner, carrier, head and line columns, keys included, go into the snapshot, so a
        ' restore that renumbers rows does not match.
        Dim s As String = Dump("SELECT key, kurzbez, bez1, bez2, strasse, land, plz, ort, killed FROM tauschpartner") & vbLf &
            Dump("SELECT key, kurzbez, bez1, bez2 FROM ladungstraeger") & vbLf &
            Dump("SELECT key, belegnr, zeit, tp1_key, tp2_key, create_user FROM bewegungen_kopf") & vbLf &
            Dump("SELECT key, bewegungen_kopf_key, lt_key, tp1_lt, tp1_lt_multi, tp2_lt, tp2_lt_multi, bemerkung FROM bewegungen")
        ' Each partner's balance against the whole partner list and all carriers is added under a
        ' "key:" prefix.
        For Each k As String In tp.Split(","c)
            s &= vbLf & k & ":" & Dump(GetKontoSaldoSQL(k, tp, lt, ""))
        Next
        Return s
    End Function

    Private Function MaxKey(table As String) As Integer
        ' Returns max(key) of the table; on an empty table max is NULL and CInt throws, so the
        ' table must have rows.
        Return CInt(Database.DBSpecial.GetDataset("SELECT max(key) AS m FROM " & table, False).Tables("table").Rows(0)("m"))
    End Function

    Private Function AddBooking(tp1 As Integer, tp2 As Integer, lt As Integer, out As Integer, back As Integer) As clsBuchung
        ' The time is fixed so that a booking loaded back can be compared exactly.
        Dim b As New clsBuchung(tp1, tp2, New Date(2024, 5, 17, 10, 30, 0))
        b.belegnr = "LS-4711"
        ' The "out" count goes to tp1_lt and the "back" count to tp2_lt, both with factor 1;
        ' PostgreSQLCreateConnectAndBookingRoundTrip reads them back from those fields.
        b.AddBewegung(0, lt, out, 1, back, 1, "Test")
        ' UpdateComplete writes the head and its line, and it must report success.
        Assert.True(b.UpdateComplete())
        Return b
    End Function

    <Fact>
    Public Sub CreateSQLiteFromMenuConnectsAndRefusesTheSameFile()
        TestEnv.Init()
        ' The SQLite menu tests set DBType "1" before the menu code runs.
        Settings.DBType = "1"
        Dim f As frmMain = ShowMain()
        Try
            ' The path does not exist yet; the save dialog answers with it.
            Dim file As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".db")
            AnswerFileDialog(f.dlgDBsave, file)
            f.MnudbcreateToolStripMenuItem.PerformClick()
            Assert.Equal(ml.getML("message039"), LastMessage)
            Assert.Equal(file, Database.DBName)
            Assert.EndsWith(Path.GetFileName(file), f.ss_connectioninfo.Text)
            Assert.Equal(ml.getML("adminusername"), f.ss_dbuser.Text)

            ' A second create on the same file must be refused with message030, and the unchanged
            ' length shows that the existing file was not rewritten.
            Dim size As Long = New FileInfo(file).Length
            f.MnudbcreateToolStripMenuItem.PerformClick()
            Assert.Contains(ml.getML("message030"), Messages)
            Assert.Equal(size, New FileInfo(file).Length)
        Finally
            ' Closing in Finally disposes the default frmMain even when an assertion fails, so the
            ' next test gets a new one.
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DisconnectConnectAutoconnectAndMissingFile()
        Dim file As String = TestEnv.NewSQLiteDB()
        Settings.DBType = "1"
        Dim f As frmMain = ShowMain()
        Try
            AnswerFileDialog(f.dlgDBopen, file)
            f.MnudbconnectToolStripMenuItem.PerformClick()
            Assert.Equal(file, Database.DBName)
            ' Connecting through the menu also stores the file as the autoconnect path, which the
            ' restart below relies on.
            Assert.Equal(file, Settings.DBAutoconnectpath)
            Assert.EndsWith(Path.GetFileName(file), f.ss_connectioninfo.Text)

            f.MnudbdisconnectToolStripMenuItem.PerformClick()
            ' After a disconnect the global Database is Nothing and the status bar is empty.
            Assert.Null(Database)
            Assert.Equal("", f.ss_connectioninfo.Text)
            f.Close()

            ' Next start: autoconnect, unless -noautoconnect is given.
            Settings.DBAutoconnect = True
            ' ShowMain(False) leaves NoAutoconnect unset, so the new window connects on its own to
            ' DBAutoconnectpath.
            f = ShowMain(False)
            Assert.Equal(file, Database.DBName)
            f.Close()
            f = ShowMain(True)
            Assert.Null(Database)

            ' The path points to a file that does not exist.
            Settings.DBAutoconnectpath = file & ".missing.db"
            ' Autoconnect returns False, shows message004 with that path and leaves no connection
            ' open.
            Assert.False(Autoconnect())
            Assert.Equal(ml.getML("message004", {file & ".missing.db"}), LastMessage)
            Assert.Null(Database)
        Finally
            ' Saving resets the autoconnect setting, so it does not carry over to later runs.
            Settings.DBAutoconnect = False
            Settings.Save()
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PostgreSQLCreateConnectAndBookingRoundTrip()
        Dim name As String = NewPGDB()
        Assert.Equal(clsDatenbank.DBTypes.PostgreSQL, Database.DBType)
        ' Now the connection test passes, which CreateDatabase refuses with message030.
        Assert.Equal("", New clsDBPostgreSQL(name, Settings.PostgreSQL_server, Settings.PostgreSQL_port, "postgres", "").TestConnection)
        ' Creating the database stores the program's version in it.
        Assert.Equal(ProgramVersion, Database.SystemGetString("version"))

        Dim tp1 As New clsTauschpartner With {.kurzbez = "ICH", .bez1 = "Eigene Firma", .ort = "Köln"}
        ' The apostrophes in the short name and description test quoting on the way into the
        ' database and back out.
        Dim tp2 As New clsTauschpartner With {.kurzbez = "O'NEIL", .bez1 = "O'Neil Transporte"}
        Dim lt As New clsLadungstraeger With {.kurzbez = "EUR", .bez1 = "Europalette"}
        ' Plain And evaluates all three operands, so each Update runs even when an earlier one
        ' fails.
        Assert.True(tp1.Update() And tp2.Update() And lt.Update())
        Dim b As clsBuchung = AddBooking(CInt(tp1.key), CInt(tp2.key), CInt(lt.key), 12, 5)

        Dim back As New clsBuchung
        Assert.True(back.Load(b.kopf_key))
        Assert.Equal("LS-4711", back.belegnr)
        Assert.Equal(New Date(2024, 5, 17, 10, 30, 0), back.zeit)
        Assert.Equal("O'Neil Transporte", back.tp2.bez1)
        Assert.Equal("Köln", back.tp1.ort)
        Assert.Equal(12, back.bewegungen(0).tp1_lt)
        Assert.Equal(5, back.bewegungen(0).tp2_lt)
        ' ""Saldo"" is quoted because PostgreSQL folds unquoted identifiers to lower case. From
        ' tp2's side against tp1, the balance is 5 received minus 12 given, that is -7, for the
        ' one carrier.
        Assert.Equal(CInt(lt.key) & "|-7", Dump("SELECT lt_key, ""Saldo"" FROM (" & GetKontoSaldoSQL(tp2.key, tp1.key, lt.key, "") & ") AS s"))

        ' Compress runs VACUUM ANALYZE here.
        Database.ServiceRun()
        ' After the service run the single line is still there with its quantities 12 and 5.
        Assert.Equal("1|12|5", Dump("SELECT count(*), max(tp1_lt), max(tp2_lt) FROM bewegungen"))
    End Sub

    <Fact>
    Public Sub BackupAndRestoreFromMenuIntoNewSQLiteKeepsDataAndKeys()
        TestEnv.Init()
        Settings.DBType = "1"
        Dim f As frmMain = ShowMain()
        Try
            TestEnv.NewSQLiteDB()
            ' This creates 25 booking heads; True also creates partners and carriers (as the
            ' dummy-data menu test shows for a count of 40).
            generateDUMMYdata(True, 25)
            Dim before As String = Snapshot()
            Dim backupdir As String = Path.Combine(Path.GetTempPath, "pkt3backup_" & Guid.NewGuid.ToString("N"))
            ' BackupDatabase writes into a new folder; Single requires exactly one .pkt3backup
            ' file there.
            Assert.True(BackupDatabase(backupdir, f))
            Dim backupfile As String = Directory.GetFiles(backupdir, "*.pkt3backup").Single

            ' The restore asks for the backup file, then for the new database file.
            Dim file As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".db")
            ' The counter tells the two dialogs apart: the first is answered with the backup file
            ' in the open dialog, the second with the new database file in the save dialog.
            Dim dialogs As Integer = 0
            FormHandlers("DialogForm") = Sub(d)
                                             dialogs += 1
                                             If dialogs = 1 Then f.dlgDBopen.FileName = backupfile Else f.dlgDBsave.FileName = file
                                             d.DialogResult = DialogResult.OK
                                         End Sub
            f.MnudbrestoreToolStripMenuItem.PerformClick()
            Assert.Equal(ml.getML("message046"), LastMessage)
            Assert.Equal(file, Database.DBName)
            ' The restored database matches the snapshot, so data and keys survived unchanged.
            Assert.Equal(before, Snapshot())

            ' A booking added after the restore gets the next key.
            Dim maxkopf As Integer = MaxKey("bewegungen_kopf")
            ' Partner keys 1 and 2 and carrier key 1 exist because the dummy data was restored
            ' with its keys.
            Dim b As clsBuchung = AddBooking(1, 2, 1, 3, 0)
            ' A new head gets max+1, so the restore left the key counter after the restored keys.
            Assert.Equal(maxkopf + 1, b.kopf_key)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub BackupFromSQLiteRestoresIntoPostgreSQLWithKeySequences()
        TestEnv.NewSQLiteDB()
        generateDUMMYdata(True, 25)
        Dim before As String = Snapshot()
        Dim backupdir As String = Path.Combine(Path.GetTempPath, "pkt3backup_" & Guid.NewGuid.ToString("N"))
        Assert.True(BackupDatabase(backupdir, Main))
        Dim backupfile As String = Directory.GetFiles(backupdir, "*.pkt3backup").Single

        ' NewPGDB leaves the program connected to the new PostgreSQL database, and the restore
        ' goes into that database.
        Dim name As String = NewPGDB()
        Assert.True(RestoreDatabase(backupfile, Main))
        ' The test reconnects before it compares the restored data.
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.PostgreSQL, name, Settings.PostgreSQL_server, Settings.PostgreSQL_port, Settings.PostgreSQL_username, ""))
        Assert.Equal(before, Snapshot())

        ' The sequences continue after the restored keys.
        Dim maxkopf As Integer = MaxKey("bewegungen_kopf")
        Dim maxtp As Integer = MaxKey("tauschpartner")
        Dim b As clsBuchung = AddBooking(1, 2, 1, 3, 0)
        Assert.Equal(maxkopf + 1, b.kopf_key)
        Dim tp As New clsTauschpartner With {.kurzbez = "NEU", .bez1 = "Neuer Partner"}
        Assert.True(tp.Update())
        ' The partner key also continues at max+1, so the partner table's sequence was moved past
        ' the restored keys as well.
        Assert.Equal(maxtp + 1, CInt(tp.key))
    End Sub

    <Fact>
    Public Sub CompressFromMenuKeepsBookingsAndDropsOrphans()
        TestEnv.NewSQLiteDB()
        generateDUMMYdata(True, 10)
        ' The new line points to head 999999, which does not exist in the dummy data.
        Database.DBSpecial.ExecuteNonQuery("INSERT INTO bewegungen (bewegungen_kopf_key, lt_key, tp1_lt, tp2_lt) VALUES (999999, 1, 4, 0)")
        Dim heads As String = Dump("SELECT key FROM bewegungen_kopf")
        Dim f As frmMain = Main
        f.MnudbvacuumToolStripMenuItem.PerformClick()
        Assert.Equal(ml.getML("message058"), LastMessage)
        Assert.Equal(heads, Dump("SELECT key FROM bewegungen_kopf"))
        ' Compress removed the line without a head and kept every head.
        Assert.Equal("0", Dump("SELECT count(*) FROM bewegungen WHERE bewegungen_kopf_key = 999999"))
        ' Dump returns the count as text, so "0" would mean that all lines were lost.
        Assert.NotEqual("0", Dump("SELECT count(*) FROM bewegungen"))
    End Sub

    <Fact>
    Public Sub OlderDatabaseAsksThenRefreshesAndKeepsData()
        Dim file As String = TestEnv.NewSQLiteDB()
        Dim tp As New clsTauschpartner With {.kurzbez = "ALT", .bez1 = "Alter Partner"}
        Assert.True(tp.Update())
        ' The stored version is set lower than the program's, and userlist is dropped, so the
        ' refresh has something to rebuild.
        Database.SystemSet("version", "3.0.5.9")
        Database.DBSpecial.ExecuteNonQuery("DROP TABLE userlist")

        ' No keeps the old database untouched.
        Assert.False(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
        ' The question (message034) names the database version and then the program version.
        Assert.Contains(ml.getML("message034", {"3.0.5.9", ProgramVersion}), Messages)
        Assert.Equal(ml.getML("message012"), LastMessage)

        ' A queued Yes answers the next question, which lets the refresh run.
        Answers.Enqueue(DialogResult.Yes)
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
        Assert.Equal(3, Messages.Count) ' no log of refresh errors
        Assert.Equal(ProgramVersion, Database.SystemGetString("version"))
        ' The refresh recreated the dropped userlist table and kept the partner row.
        Assert.Equal("userlist", Dump("SELECT name FROM sqlite_master WHERE name = 'userlist'"))
        Assert.Equal("ALT|Alter Partner", Dump("SELECT kurzbez, bez1 FROM tauschpartner"))
    End Sub

    <Fact>
    Public Sub NewerDatabaseIsRefused()
        Dim file As String = TestEnv.NewSQLiteDB()
        ' A stored version above the program's is refused with message035, and the single message
        ' shows that no refresh question was asked.
        Database.SystemSet("version", "3.1.0.0")
        Assert.False(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
        Assert.Equal(ml.getML("message035", {"3.1.0.0", ProgramVersion}), LastMessage)
        Assert.Equal(1, Messages.Count)
    End Sub

    <Fact>
    Public Sub DummyDataFromMenuShowsInAccount()
        TestEnv.Init()
        Dim f As frmMain = ShowMain()
        TestEnv.NewSQLiteDB()
        ' The database was connected outside the form, so the menu state is set to connected by
        ' hand.
        f.SetDbStatus(True)
        ' The count is asked for in an input box, then whether partners and carriers are made too.
        FormHandlers("Form") = Sub(box)
                                   box.Controls.OfType(Of TextBox).Single.Text = "40"
                                   box.DialogResult = DialogResult.OK
                               End Sub
        ' Yes answers the question whether partners and carriers are made too.
        Answers.Enqueue(DialogResult.Yes)
        f.MnuCreateDummyDataToolStripMenuItem.PerformClick()
        Assert.Equal("Dummydaten erstellt!", LastMessage)

        ' With Yes, 12 partners and 6 carriers are made, and there is one head for each of the 40
        ' requested.
        Assert.Equal("12", Dump("SELECT count(*) FROM tauschpartner"))
        Assert.Equal("6", Dump("SELECT count(*) FROM ladungstraeger"))
        Assert.Equal("40", Dump("SELECT count(*) FROM bewegungen_kopf"))
        Dim tp As String = Dump("SELECT key FROM tauschpartner").Replace(vbLf, ",")
        Dim lt As String = Dump("SELECT key FROM ladungstraeger").Replace(vbLf, ",")
        ' The account of every partner against every partner lists each line twice, once from each
        ' partner's side, so for example 40 lines give 80 rows.
        Dim lines As Integer = Database.DBSpecial.GetDataset(GetKontoSQL(tp, tp, lt, "", "", ""), False).Tables("table").Rows.Count
        Assert.Equal(CInt(Dump("SELECT count(*) FROM bewegungen")) * 2, lines)
        f.Close()
    End Sub
End Class

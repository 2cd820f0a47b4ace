Imports System.Configuration

''' <summary>
''' Programm › Einstellungen (frmEinstellungenClient, clsEinstellungenCLient) and the other items
''' of the Programm menu. Each test puts the settings it changes back.
''' </summary>
Public Class ClientSettingsTests
    ''' <summary>
    ''' S is the default settings object that all tests share. Every test that changes it first
    ''' takes a snapshot with KeepSettings and passes that snapshot to RestoreSettings in its
    ''' Finally block.
    ''' </summary>
    Private ReadOnly S As Palettenkonto_v3.My.MySettings = Palettenkonto_v3.My.MySettings.Default

    ''' <summary>
    ''' Copies the current value of each settings property, keyed by its name, so that
    ''' RestoreSettings can write the values back after a test has changed and saved settings.
    ''' </summary>
    Private Function KeepSettings() As Dictionary(Of String, Object)
        Dim kept As New Dictionary(Of String, Object)
        For Each p As SettingsProperty In S.Properties
            kept(p.Name) = S(p.Name)
        Next
        Return kept
    End Function

    ''' <summary>
    ''' Writes each kept value back and then saves, so the stored settings match the state before
    ''' the test and not only the in-memory values. The dictionary must come from KeepSettings.
    ''' </summary>
    Private Sub RestoreSettings(kept As Dictionary(Of String, Object))
        For Each kv In kept
            S(kv.Key) = kv.Value
        Next
        S.Save()
    End Sub

    ''' <summary>A copy of the language file in a temp folder, set as the program's file.</summary>
    Private Function UseLanguageCopy() As String
        ' The GUID in "N" format gives 32 hex digits without dashes, which makes each copy's name
        ' unique. The program then writes its chosen language to this copy rather than to the
        ' Language.txt in the output folder.
        Dim copy As String = Path.Combine(Path.GetTempPath, "pkt3lang_" & Guid.NewGuid.ToString("N") & ".txt")
        File.Copy(Path.Combine(OutDir, "Language.txt"), copy)
        ' From here on ml reads and writes the copy. Callers must point ml back to OutDir's
        ' Language.txt before deleting the copy, as each Finally below does.
        ml.setFile(copy, True)
        Return copy
    End Function

    ''' <summary>The main window as the program starts it, without autoconnect and tip.</summary>
    Private Function ShowMain() As frmMain
        ' Autoconnect is turned off before the main window is created, so this start opens no
        ' database.
        S.DBAutoconnect = False
        ' A closing handler is added only when none is registered, so a test that already set its
        ' own frmTip handler keeps it.
        If Not FormHandlers.ContainsKey("frmTip") Then FormHandlers("frmTip") = Sub(tip) tip.Close()
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        DropMain()
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        f.Show()
        ' DoEvents lets the queued start-up work, such as the Shown event, run before the window
        ' is handed back.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Programm › Tipp on a new default frmTip: the watcher answers a form again only after it
    ''' saw it closed.
    ''' </summary>
    Private Sub OpenTip(f As frmMain)
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        f.MnutipToolStripMenuItem.PerformClick()
    End Sub

    <Fact>
    Public Sub SettingsRoundTripThroughClsEinstellungenClient()
        TestEnv.Init()
        Dim kept = KeepSettings()
        Dim copy As String = UseLanguageCopy()
        Try
            Dim es As New clsEinstellungenCLient
            es.Load()
            Assert.Equal({"Deutsch", "English"}, es.colLanguages.ToArray)
            Assert.Equal("Deutsch", es.Language)
            ' Assigning the values the fields already hold leaves Changed false, while assigning a
            ' different value sets it. So Changed reflects differing values, not the mere fact of
            ' an assignment.
            es.Language = "Deutsch"
            es.DBautoconnect = es.DBautoconnect
            Assert.False(es.Changed)
            es.DBautoconnect = Not es.DBautoconnect
            Assert.True(es.Changed)
            ' Every field then gets a known value, so the reread instance es2 can be compared
            ' field by field.
            es.DBautoconnect = True
            es.DoubleClickSelectsMainkey = False
            es.FillKontoWithThreads = False
            es.DBType = clsDatenbank.DBTypes.SQLite
            es.standardTBeleg = "/tmp/slip.frx"
            es.standardQRCodeBeleg = "/tmp/qr.frx"
            es.analyspath = "/tmp/analyses"
            es.GSexe = "/usr/bin/gs"
            ' S.Reload below drops the in-memory values and reads the stored ones. The asserts on
            ' es2 therefore pass only if UpdateAll also saved the settings.
            es.UpdateAll()
            ' the next start reads them back
            S.Reload()
            Dim es2 As New clsEinstellungenCLient
            es2.Load()
            Assert.True(es2.DBautoconnect)
            Assert.False(es2.DoubleClickSelectsMainkey)
            Assert.False(es2.FillKontoWithThreads)
            Assert.True(es2.IsDBTypeSQLite)
            Assert.Equal("/tmp/slip.frx", es2.standardTBeleg)
            Assert.Equal("/tmp/qr.frx", es2.standardQRCodeBeleg)
            Assert.Equal("/tmp/analyses", es2.analyspath)
            Assert.Equal("/usr/bin/gs", es2.GSexe)
            ' The licence was never set in this test, so it reads back as empty. Right after Load,
            ' Changed is false.
            Assert.Equal("", es2.Licence.CodedString)
            Assert.False(es2.Changed)
        Finally
            ' ml is pointed back at the real file before the copy is deleted, so it never refers
            ' to a file that no longer exists.
            ml.setFile(Path.Combine(OutDir, "Language.txt"), True)
            File.Delete(copy)
            RestoreSettings(kept)
        End Try
    End Sub

    ''' <summary>
    ''' Programm › Einstellungen, English, OK: line 0 of Language.txt says English, getML and the
    ''' main menus answer in English, so does a window opened afterwards and the next start; and
    ''' back to Deutsch.
    ''' </summary>
    <Fact>
    Public Sub LanguageSwitchThroughTheSettingsWindow()
        TestEnv.Init()
        Dim kept = KeepSettings()
        Dim f As frmMain = ShowMain()
        Dim copy As String = UseLanguageCopy()
        Try
            ' The loop switches to English first and then back to Deutsch. Each pass is a real
            ' change, and the copy ends in the language it started with.
            For Each lang As String In {"English", "Deutsch"}
                Dim tipTitle As String = ""
                ' The menu item opens the settings window, and this handler selects the language
                ' and presses OK while the window is shown.
                FormHandlers("frmEinstellungenClient") = Sub(s)
                                                            CType(s, frmEinstellungenClient).cbLanguages.SelectedItem = lang
                                                            CType(s, frmEinstellungenClient).btnok.PerformClick()
                                                        End Sub
                ' The tip handler records the window title, so the language of a window opened
                ' after the switch can be checked.
                FormHandlers("frmTip") = Sub(t)
                                             tipTitle = t.Text
                                             t.Close()
                                         End Sub
                f.mnuSetupToolStripMenuItem.PerformClick()
                ' On OK the program writes the chosen language as the first line of the copy.
                Assert.Equal(lang, File.ReadAllLines(copy)(0))
                Assert.Equal(lang, ml.gLang)
                ' A fresh MultiLanguage reading the same copy stands in for the next program
                ' start.
                Dim startml As New MultiLanguage
                startml.setFile(copy, True)
                Assert.Equal(lang, startml.gLang)
                Assert.Equal(If(lang = "English", "Database", "Datenbank"), ml.getML("mnudatabase"))
                ' The menu text must equal the current translation, which shows the main menus
                ' were relabelled without a restart.
                Assert.Equal(ml.getML("mnudatabase"), f.MnudatabaseToolStripMenuItem.Text)
                OpenTip(f)
                Assert.StartsWith(If(lang = "English", "Tip ", "Tipp "), tipTitle)
            Next
        Finally
            f.Close()
            ml.setFile(Path.Combine(OutDir, "Language.txt"), True)
            File.Delete(copy)
            RestoreSettings(kept)
        End Try
    End Sub

    ''' <summary>
    ''' Autoconnect on: the start connects to the last database. Double click on a partner makes it
    ''' the main partner only while the setting is on.
    ''' </summary>
    <Fact>
    Public Sub AutoconnectAndDoubleClickTakeEffect()
        Dim kept = KeepSettings()
        ' The database file is created and a partner is stored in it before the start. Database
        ' and DBBenutzer are then cleared, so an open database seen later can only come from
        ' autoconnect.
        Dim file As String = TestEnv.NewSQLiteDB()
        Dim tp As New clsTauschpartner With {.kurzbez = "Partner A"}
        Assert.True(tp.Update())
        Database = Nothing
        DBBenutzer = Nothing
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        FormHandlers("frmTip") = Sub(tip) tip.Close()
        ' The type, path and autoconnect flag are set together, so the start finds everything it
        ' needs to reconnect to this file.
        S.DBType = "1"
        S.DBAutoconnectpath = file
        S.DBAutoconnect = True
        ' Removing NoAutoconnect from the start parameters lets the start follow the autoconnect
        ' setting.
        frmMain.StartParams.Remove("NoAutoconnect")
        DropMain()
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        Try
            f.Show()
            Application.DoEvents()
            Assert.Equal(file, Database.DBName)
            ' OnDoubleClick is protected on Control, so reflection with Instance and NonPublic is
            ' used to raise the grid's double click as a user would.
            Dim doubleClick = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' Before each pass, mainkey is reset to 0 and the first row's key cell is made
            ' current. With the setting off, mainkey stays 0; with it on, mainkey becomes the
            ' partner's key.
            For Each selects As Boolean In {False, True}
                S.DoubleClickSelectsMainkey = selects
                Database.mainkey = 0
                f.grdTauschpartner.CurrentCell = f.grdTauschpartner.Rows(0).Cells("key")
                doubleClick.Invoke(f.grdTauschpartner, {EventArgs.Empty})
                Assert.Equal(If(selects, tp.key, 0), Database.mainkey)
            Next
        Finally
            f.Close()
            RestoreSettings(kept)
        End Try
    End Sub

    <Fact>
    Public Sub PostgreSQLIsRefusedUnlicensedAndTheTypeIsLockedWhileADatabaseIsOpen()
        TestEnv.Init()
        ' With no database open, the database type group must be enabled.
        Database = Nothing
        Dim f As New frmEinstellungenClient
        f.Show()
        Application.DoEvents()
        Assert.True(f.gb_dbtype.Enabled)
        ' Choosing PostgreSQL while unlicensed shows message060 and puts the selection back to
        ' SQLite.
        f.rb_PostgreSQL.PerformClick()
        Assert.Equal(ml.getML("message060"), LastMessage)
        Assert.True(f.rb_SQLite.Checked)
        Assert.False(f.rb_PostgreSQL.Checked)
        Answers.Enqueue(DialogResult.Yes)
        f.btnexit.PerformClick()
        f.Dispose()

        ' Once a database is open, the type group is disabled. The Finally block clears Database
        ' and DBBenutzer, so later tests start with none.
        TestEnv.NewSQLiteDB()
        Try
            f = New frmEinstellungenClient
            f.Show()
            Application.DoEvents()
            Assert.False(f.gb_dbtype.Enabled)
            f.btnexit.PerformClick()
            f.Dispose()
        Finally
            Database = Nothing
            DBBenutzer = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub CancelWithChangesAsksFirst()
        TestEnv.Init()
        Dim kept = KeepSettings()
        Try
            Dim f As New frmEinstellungenClient
            f.Show()
            Application.DoEvents()
            ' With nothing changed, exit closes the window without any message. Closed is accepted
            ' as either disposed or hidden.
            f.btnexit.PerformClick()
            Assert.Empty(Messages)
            Assert.True(f.IsDisposed OrElse Not f.Visible)

            f = New frmEinstellungenClient
            f.Show()
            Application.DoEvents()
            ' Toggling the checkbox counts as a change. The first exit asks message011, and the
            ' queued No keeps the window open. The queued Yes then closes it, which makes two
            ' messages in all.
            f.cb_dbautoconnect.Checked = Not f.cb_dbautoconnect.Checked
            Answers.Enqueue(DialogResult.No)
            f.btnexit.PerformClick()
            Assert.Equal(ml.getML("message011"), LastMessage)
            Assert.True(f.Visible)
            Answers.Enqueue(DialogResult.Yes)
            f.btnexit.PerformClick()
            Assert.Equal(2, Messages.Count)
            Assert.True(f.IsDisposed OrElse Not f.Visible)
            ' Rereading the stored settings shows DBAutoconnect unchanged, so leaving through exit
            ' discards the toggle.
            S.Reload()
            Assert.Equal(kept("DBAutoconnect"), S.DBAutoconnect)
        Finally
            RestoreSettings(kept)
        End Try
    End Sub

    ''' <summary>
    ''' A licence file given on the command line: frmMain opens the settings at start, which import
    ''' it; it is refused and the program stays unlicensed.
    ''' </summary>
    <Fact>
    Public Sub LicenceFileFromTheCommandLineIsRefused()
        TestEnv.Init()
        Dim kept = KeepSettings()
        Dim lic As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".licpkt3")
        ' The file is given text that the program is expected to refuse as a licence.
        File.WriteAllText(lic, "QUJDREVGR0hJSktMTU5PUFFSU1RVVldYWVo=")
        Dim shownText As String = ""
        FormHandlers("frmEinstellungenClient") = Sub(s)
                                                    ' wait until Shown has imported the file
                                                    Dim t As New System.Windows.Forms.Timer With {.Interval = 50}
                                                    AddHandler t.Tick, Sub()
                                                                           If Palettenkonto_v3.My.MyProject.Application.NEWLICENCEFILE <> "" Then Exit Sub
                                                                           t.Stop()
                                                                           shownText = CType(s, frmEinstellungenClient).lbllicensekey.Text
                                                                           CType(s, frmEinstellungenClient).btnexit.PerformClick()
                                                                       End Sub
                                                    t.Start()
                                                End Sub
        ' This is set before ShowMain so that frmMain's start sees the file and opens the settings
        ' window.
        Palettenkonto_v3.My.MyProject.Application.NEWLICENCEFILE = lic
        Dim f As frmMain = Nothing
        Try
            f = ShowMain()
            Assert.Equal("", Palettenkonto_v3.My.MyProject.Application.NEWLICENCEFILE)
            ' The first two messages must be message025 and then message042, in that order.
            Assert.Equal({ml.getML("message025"), ml.getML("message042")}, Messages.Take(2).ToArray)
            Assert.Equal(ml.getML("licenceinvalid"), shownText)
            Assert.False(Licence.Valid)
            Assert.Equal("", S.Licence)
            f.Refresh()
            Assert.Equal(ml.getML("licenceinvalid"), f.ss_register.ToolTipText)
        Finally
            ' The path is cleared so that later starts do not try to import the deleted file.
            Palettenkonto_v3.My.MyProject.Application.NEWLICENCEFILE = ""
            If Not IsNothing(f) Then f.Close()
            File.Delete(lic)
            RestoreSettings(kept)
        End Try
    End Sub

    ''' <summary>
    ''' Programm › Info shows the splash screen with a close box; Tipp keeps "show at start";
    ''' Hilfe hands the .chm to Help.ShowHelp, which under Mono only reports the missing viewer.
    ''' Beenden ends with End and is not run here.
    ''' </summary>
    <Fact>
    Public Sub InfoTipAndHelp()
        TestEnv.Init()
        Dim kept = KeepSettings()
        Dim f As frmMain = ShowMain()
        Try
            Dim aboutShown As Boolean = False
            ' The About window passes only if it is shown modally and has a control box.
            FormHandlers("SplashScreen") = Sub(s)
                                               aboutShown = s.ControlBox AndAlso s.Modal
                                               s.Close()
                                           End Sub
            f.MnuinfoToolStripMenuItem.PerformClick()
            Assert.True(aboutShown)

            ' Each pass sets "show at start" in the tip window and closes it. Reload then reads
            ' the saved tipstart, which must be above 0 exactly when the box was checked.
            For Each showAtStart As Boolean In {False, True}
                FormHandlers("frmTip") = Sub(t)
                                             CType(t, frmTip).cb_tipstart.Checked = showAtStart
                                             t.Close()
                                         End Sub
                OpenTip(f)
                S.Reload()
                Assert.Equal(showAtStart, S.tipstart > 0)
            Next

            ' Only the help namespace is checked, by the end of its path. Whether a viewer opens
            ' is not tested.
            f.MnuhelpToolStripMenuItem.PerformClick()
            Application.DoEvents()
            Assert.EndsWith("Das Palettenkonto Hilfe.chm", f.HelpProvider1.HelpNamespace)
        Finally
            f.Close()
            RestoreSettings(kept)
        End Try
    End Sub
End Class

''' <summary>
''' Partners, carriers and the account view of the main window.
''' </summary>
Public Class PartnersTests

    ''' <summary>
    ''' Path of the SQLite file made by the latest OpenMain call without PostgreSQL. It is Shared,
    ''' so it outlives the class instance of a single test method.
    ''' AccountFiltersAndDateRangeKeptPerUser reconnects to this same file. The PostgreSQL branch
    ''' leaves it unchanged.
    ''' </summary>
    Private Shared DBFile As String

    ''' <summary>
    ''' Shows the main window and connects it to a new SQLite (or PostgreSQL) database, as the
    ''' program does.
    ''' </summary>
    Private Shared Function OpenMain(Optional PostgreSQL As Boolean = False) As frmMain
        TestEnv.Init()
        ' FormHandlers maps a form name to an action run on that form when it appears. The start
        ' tip is closed at once so it cannot hold up the main window.
        FormHandlers("frmTip") = Sub(t) t.Close()
        ' Uses the My.Forms default instance, the same one the program's own code reaches. Once
        ' the Finally blocks below close it, the next access yields a new window.
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        ' Shown (tip, autoconnect off) has to be over before the database is connected
        Dim shown As Boolean = False
        ' The flag is set from the Shown event, so the loop below can tell when the start-up work
        ' has finished.
        AddHandler f.Shown, Sub() shown = True
        f.Show()
        Dim t0 As Date = Now
        ' Pumps the message loop in 10 ms steps until Shown has fired. After 20 seconds it goes on
        ' anyway, without failing.
        Do Until shown OrElse Now > t0.AddSeconds(20)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        If PostgreSQL Then
            TestEnv.NewPostgreSQLDB()
        Else
            DBFile = TestEnv.NewSQLiteDB()
        End If
        ' Puts the window into its connected state. The account tests expect the grids to be
        ' filled from the new database once this returns.
        f.SetDbStatus(True)
        ' Lets messages queued by the status change run before the caller starts clicking.
        Application.DoEvents()
        Return f
    End Function

    ''' <summary>
    ''' Registers a partner-dialog handler that fills short name and name 1 and confirms, then opens
    ''' the dialog with the New button. The handler stays registered after the call, so the next
    ''' opening of the dialog runs it too unless it is replaced.
    ''' </summary>
    Private Shared Sub NewTP(f As frmMain, kurzbez As String, bez1 As String)
        FormHandlers("frmTauschpartner") = Sub(x)
                                                Dim t As frmTauschpartner = x
                                                t.tbkurzbez.Text = kurzbez
                                                t.tbbez1.Text = bez1
                                                t.btnok.PerformClick()
                                            End Sub
        f.btnTauschpartnerNew.PerformClick()
    End Sub

    Private Shared Function KeyOf(table As String, kurzbez As String) As Integer
        ' Only kurzbez passes through SQLConform; the table name is inserted as it stands. Rows(0)
        ' throws when no row matches, and with duplicate short names the first returned row wins.
        Return CInt(Database.DBSpecial.GetDataset("SELECT key FROM " & table & " WHERE kurzbez = '" & SQLConform(kurzbez) & "'", False).Tables("table").Rows(0)(0))
    End Function

    Private Shared Function Scalar(sql As String) As Object
        ' Returns the first column of the first row as the provider gives it, so callers convert
        ' with CLng or compare strings. An empty result throws on Rows(0).
        Return Database.DBSpecial.GetDataset(sql, False).Tables("table").Rows(0)(0)
    End Function

    <Fact>
    Public Sub PartnerNewEditGroupsStandardDelete()
        Dim f As frmMain = OpenMain()
        Try
            ' The groups are inserted directly into the database. The partner dialog's group list
            ' later picks index 0 (Kunden), and the group filter's indexes 1 and 2 follow this
            ' pair.
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('tp', 'Kunden')")
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('tp', 'Lieferanten')")
            ' name 1 missing: message065, then filled in
            Dim refused As String = ""
            ' One dialog instance is used twice. The first OK lacks name 1, so a message is shown,
            ' answered from the queued OK, and captured. Then name 1 is filled and OK is clicked
            ' again.
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Dim t As frmTauschpartner = x
                                                    t.tbkurzbez.Text = "P1"
                                                    Answers.Enqueue(DialogResult.OK)
                                                    t.btnok.PerformClick()
                                                    refused = LastMessage()
                                                    t.tbbez1.Text = "Partner Eins"
                                                    t.btnok.PerformClick()
                                                End Sub
            f.btnTauschpartnerNew.PerformClick()
            Assert.Equal(ml.getML("message065"), refused)
            Assert.Equal(1, f.grdTauschpartner.Rows.Count)
            ' Key of the one saved partner, reused by every later query in this test.
            Dim p1 As Integer = KeyOf("tauschpartner", "P1")

            ' edit: new name, standard partner, group
            FormHandlers("frmGruppen") = Sub(x)
                                              Dim g As frmGruppen = x
                                              g.lsbGroupOut.SelectedIndex = 0
                                              g.btngroupin.PerformClick()
                                              g.btnok.PerformClick()
                                          End Sub
            ' Edit acts on the current partner row, here the only row. Ticking standard partner
            ' and assigning a group both happen in the same dialog session before OK.
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Dim t As frmTauschpartner = x
                                                    t.tbbez1.Text = "Partner Neu"
                                                    t.cb_standardpartner.Checked = True
                                                    t.btngrouptp.PerformClick()
                                                    t.btnok.PerformClick()
                                                End Sub
            f.btnTauschpartnerEdit.PerformClick()
            Assert.Equal("Partner Neu", Scalar("SELECT bez1 FROM tauschpartner WHERE key = " & p1))
            ' The dialog sets a lock while it is open; a zero here shows OK released it.
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM tauschpartner WHERE key = " & p1)))
            Assert.Equal(p1, Database.standardmainkey)
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM grouprelations WHERE type = 'tp' AND type_key = " & p1)))
            ' Copies the standard partner into the current main account.
            f.btnmakestandardmain.PerformClick()
            Assert.Equal(p1, Database.mainkey)
            ' the group filter works while there is no carrier yet
            Assert.Equal({ml.getML("allgroups"), "Kunden", "Lieferanten"}, f.cb_groupTP.Items.Cast(Of clsGruppenelement).Select(Function(g) g.name))
            ' P1 belongs only to Kunden, so Lieferanten lists no rows and Kunden lists one.
            f.cb_groupTP.SelectedIndex = 2
            Assert.Equal(0, f.grdTauschpartner.Rows.Count)
            f.cb_groupTP.SelectedIndex = 1
            Assert.Equal(1, f.grdTauschpartner.Rows.Count)

            ' delete: to the trash, no longer listed, no longer standard or main account
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    ' The Yes is queued before btnkill, because the
                                                    ' delete button asks for confirmation.
                                                    Answers.Enqueue(DialogResult.Yes)
                                                    CType(x, frmTauschpartner).btnkill.PerformClick()
                                                End Sub
            f.btnTauschpartnerEdit.PerformClick()
            ' Deleting sets the killed flag; the row stays in the table.
            Assert.Equal(1L, CLng(Scalar("SELECT killed FROM tauschpartner WHERE key = " & p1)))
            Assert.Equal(0, f.grdTauschpartner.Rows.Count)
            Assert.Equal(0, Database.standardmainkey)
            Assert.Equal(0, Database.mainkey)
        Finally
            ' Closing in Finally disposes the default instance even when an assertion fails, so
            ' the next test opens a new window.
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SixthPartnerRefusedUnlicensed()
        Dim f As frmMain = OpenMain()
        Try
            ' Five partners reach the unlicensed limit; the sixth New click below must be refused.
            For i As Integer = 1 To 5
                NewTP(f, "P" & i, "Partner " & i)
            Next
            Assert.Equal(5, f.grdTauschpartner.Rows.Count)
            Dim shown As Boolean = False
            ' Only records whether the dialog appeared, and closes it if it did. The assertions
            ' then require that it never opened.
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    shown = True
                                                    x.Close()
                                                End Sub
            f.btnTauschpartnerNew.PerformClick()
            Assert.False(shown)
            ' message026 is formatted with the limit of 5.
            Assert.Equal(ml.getML("message026", 5), LastMessage)
            Assert.Equal(5L, CLng(Scalar("SELECT COUNT(*) FROM tauschpartner")))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Carrier counterpart of NewTP, with the same lasting handler registration.
    ''' </summary>
    Private Shared Sub NewLT(f As frmMain, kurzbez As String, bez1 As String)
        FormHandlers("frmLadungstraeger") = Sub(x)
                                                 Dim t As frmLadungstraeger = x
                                                 t.tbkurzbez.Text = kurzbez
                                                 t.tbbez1.Text = bez1
                                                 t.btnok.PerformClick()
                                             End Sub
        f.btnLadungstraegerNew.PerformClick()
    End Sub

    ''' <summary>The note shown while the mouse is on a carrier's row header.</summary>
    Private Shared Function RowNote(f As frmMain, key As Integer) As String
        ' Calls the private mouse-enter handler by reflection. Column -1 stands for the row
        ' header, and the row index comes from the carrier's key.
        GetType(frmMain).GetMethod("grdTP_LT_CellMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.grdLadungstraeger, New DataGridViewCellEventArgs(-1, RowOf(f.grdLadungstraeger, key).Index)})
        ' Without a tooltip control the note is empty.
        If f.Controls("grdToolTip") Is Nothing Then Return ""
        Dim text As String = f.Controls("grdToolTip").Text
        ' Disposing the control ensures a later call reads a freshly made one rather than this
        ' one.
        f.Controls("grdToolTip").Dispose()
        Return text
    End Function

    Private Shared Function RowOf(grd As DataGridView, key As Integer) As DataGridViewRow
        ' Matches on the key cell. First throws when no row has that key, for example a row hidden
        ' by a filter.
        Return grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("key").Value) = key)
    End Function

    Private Shared Sub Book(tp1 As Integer, tp2 As Integer, lt As Integer, zeit As Date, tp1_lt As Integer, tp2_lt As Integer, Optional belegnr As String = "")
        ' Books one movement of carrier lt between tp1 and tp2. From tp1 as main account, tp1_lt
        ' shows as Eingang and tp2_lt as Ausgang. When tp1 is the partner, tp2_lt counts as the
        ' main account's Eingang instead, as AccountViewSums shows with 4 turning 15 into 19.
        Dim b As New clsBuchung(tp1, tp2, zeit)
        b.belegnr = belegnr
        b.AddBewegung(0, lt, tp1_lt, 1, tp2_lt, 1, "")
        ' A failed save stops the test here, not at a later sum.
        Assert.True(b.UpdateComplete())
    End Sub

    ''' <summary>
    ''' Answers the file dialog (Mono's own window) with the given file.
    ''' </summary>
    Private Shared Sub PickFile(d As Form, file As String)
        Const flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        ' The dialog's private nested type DialogForm holds its FileDialog in the non-public field
        ' owner. Setting FileName there is what the caller reads after the dialog returns.
        Dim owner As FileDialog = GetType(CommonDialog).GetNestedType("DialogForm", flags).GetField("owner", flags).GetValue(d)
        owner.FileName = file
        ' Setting DialogResult on a modal form closes it, so ShowDialog returns OK.
        d.DialogResult = DialogResult.OK
    End Sub

    <Fact>
    Public Sub CarrierNewEditPictureGroupsDelete()
        Dim f As frmMain = OpenMain()
        Try
            ' The only carrier group, so index 0 of the group list below is Paletten.
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('lt', 'Paletten')")
            Dim refused As String = ""
            ' Same two-step pattern as for partners: the first OK without name 1 yields
            ' message065, the second OK saves.
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.tbkurzbez.Text = "EPAL"
                                                     Answers.Enqueue(DialogResult.OK)
                                                     t.btnok.PerformClick()
                                                     refused = LastMessage()
                                                     t.tbbez1.Text = "Europalette"
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerNew.PerformClick()
            Assert.Equal(ml.getML("message065"), refused)
            Assert.Equal(1, f.grdLadungstraeger.Rows.Count)
            Dim l As Integer = KeyOf("ladungstraeger", "EPAL")

            ' edit: name, picture (500x300 shrinks to 250x150), group
            Dim png As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".png")
            ' A blank 500x300 bitmap; only its size is checked later.
            Using bmp As New Bitmap(500, 300)
                bmp.Save(png, Imaging.ImageFormat.Png)
            End Using
            ' The file dialog opened by btnaddltimage is answered with this PNG.
            FormHandlers("DialogForm") = Sub(d) PickFile(d, png)
            FormHandlers("frmGruppen") = Sub(x)
                                              Dim g As frmGruppen = x
                                              g.lsbGroupOut.SelectedIndex = 0
                                              g.btngroupin.PerformClick()
                                              g.btnok.PerformClick()
                                          End Sub
            ' Order matters: the picture is picked and the group is assigned inside the open
            ' dialog, and OK saves all of it together.
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.tbbez2.Text = "1200x800"
                                                     t.btnaddltimage.PerformClick()
                                                     t.btngrouplt.PerformClick()
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            ' The picture is checked from the database below, so the file is removed as soon as
            ' the edit returns.
            File.Delete(png)
            Assert.Equal("1200x800", Scalar("SELECT bez2 FROM ladungstraeger WHERE key = " & l))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM grouprelations WHERE type = 'lt' AND type_key = " & l)))
            ' The image column holds Base64 text; decoding it and converting with ImageConverter
            ' rebuilds the picture. 500x300 is stored as 250x150, halved on both sides with the
            ' 5:3 ratio kept.
            Using img As Image = New ImageConverter().ConvertFrom(Convert.FromBase64String(Scalar("SELECT image FROM ladungstraeger WHERE key = " & l)))
                Assert.Equal(New Size(250, 150), img.Size)
            End Using

            ' the picture shows when hovering over the carrier
            Dim onEnter As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellMouseEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            onEnter.Invoke(f.grdLadungstraeger, {New DataGridViewCellEventArgs(1, 0)})
            ' A PictureBox named ltpic is added to the form with the stored picture. It is
            ' disposed so it does not linger on the window.
            Assert.Equal(New Size(250, 150), CType(f.Controls("ltpic"), PictureBox).Image.Size)
            f.Controls("ltpic").Dispose()

            ' picture removed
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.btnremoveltimage.PerformClick()
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            ' Removing the picture stores an empty string, so Scalar returns "" rather than
            ' DBNull.
            Assert.Equal("", Scalar("SELECT image FROM ladungstraeger WHERE key = " & l))
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM ladungstraeger WHERE key = " & l)))

            ' delete: to the trash
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Answers.Enqueue(DialogResult.Yes)
                                                     CType(x, frmLadungstraeger).btnkill.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            ' Soft delete again: killed is set, and the carrier grid shows nothing.
            Assert.Equal(1L, CLng(Scalar("SELECT killed FROM ladungstraeger WHERE key = " & l)))
            Assert.Equal(0, f.grdLadungstraeger.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ThirdCarrierRefusedUnlicensed()
        Dim f As frmMain = OpenMain()
        Try
            ' Two carriers reach the unlicensed carrier limit.
            NewLT(f, "L1", "Carrier 1")
            NewLT(f, "L2", "Carrier 2")
            Dim shown As Boolean = False
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     shown = True
                                                     x.Close()
                                                 End Sub
            f.btnLadungstraegerNew.PerformClick()
            Assert.False(shown)
            ' message027 is formatted with the limit of 2.
            Assert.Equal(ml.getML("message027", 2), LastMessage)
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM ladungstraeger")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub MainAccountMakeStandardClearDoubleClick()
        Dim f As frmMain = OpenMain()
        ' MySettings.Default is shared by the whole process. The old value is kept and restored in
        ' Finally, so other tests see the setting unchanged.
        Dim settings As Palettenkonto_v3.My.MySettings = Palettenkonto_v3.My.MySettings.Default
        Dim before As Boolean = settings.DoubleClickSelectsMainkey
        Try
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            Dim a As Integer = KeyOf("tauschpartner", "A"), b As Integer = KeyOf("tauschpartner", "B")
            ' The current cell selects the row that btnmakemain uses.
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, b).Cells("kurzbez")
            f.btnmakemain.PerformClick()
            Assert.Equal(b, Database.mainkey)
            ' The button caption shows the main account's short name, and it is cleared again when
            ' the main account is erased.
            Assert.Equal("B", f.btnmakemain.Text)
            ' The main account is stored per user under the key mainkey|benutzerkey_ followed by
            ' the user's key.
            Assert.Equal(CStr(b), Database.SystemGetString("mainkey|benutzerkey_" & DBBenutzer.key))
            ' The balance filter needs a main account, so it is enabled only while one is set.
            Assert.True(f.cb_tpsaldofilter.Enabled)
            f.btnerasemain.PerformClick()
            Assert.Equal(0, Database.mainkey)
            Assert.Equal("", f.btnmakemain.Text)
            Assert.False(f.cb_tpsaldofilter.Enabled)

            ' the standard main account, set in the partner dialog
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Dim t As frmTauschpartner = x
                                                    t.cb_standardpartner.Checked = True
                                                    t.btnok.PerformClick()
                                                End Sub
            f.btnTauschpartnerEdit.PerformClick()
            f.btnmakestandardmain.PerformClick()
            Assert.Equal(a, Database.mainkey)

            ' a double click selects it only when the client setting is on
            Dim onDoubleClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, b).Cells("kurzbez")
            ' With the setting off, a double click on B leaves A as main account. With it on, B
            ' becomes main account and the caption follows.
            settings.DoubleClickSelectsMainkey = False
            onDoubleClick.Invoke(f.grdTauschpartner, {EventArgs.Empty})
            Assert.Equal(a, Database.mainkey)
            settings.DoubleClickSelectsMainkey = True
            onDoubleClick.Invoke(f.grdTauschpartner, {EventArgs.Empty})
            Assert.Equal(b, Database.mainkey)
            Assert.Equal("B", f.btnmakemain.Text)
        Finally
            settings.DoubleClickSelectsMainkey = before
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub WithoutDatabaseButtonsAnswer054()
        Dim f As frmMain = OpenMain()
        Try
            ' Each of these buttons must answer message054 while no database is connected. The
            ' list is cleared before every click, so LastMessage belongs to that button.
            f.SetDbStatus(False)
            For Each btn As Button In {f.btnTauschpartnerNew, f.btnTauschpartnerEdit, f.btnLadungstraegerNew, f.btnLadungstraegerEdit,
                                       f.btnmakemain, f.btnerasemain, f.btneraseKontofilter, f.btntransact}
                Messages.Clear()
                btn.PerformClick()
                Assert.Equal(ml.getML("message054"), LastMessage)
            Next
            Messages.Clear()
            ' The standard-main button stays silent instead: no message at all.
            f.btnmakestandardmain.PerformClick()
            Assert.Empty(Messages)
        Finally
            f.Close()
        End Try
    End Sub

    Private Shared Function Kurzbez(grd As DataGridView) As String
        ' Short names in display order, comma-joined. An empty grid gives "".
        Return String.Join(",", grd.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("kurzbez").Value)))
    End Function

    <Fact>
    Public Sub AccountFiltersAndDateRangeKeptPerUser()
        Dim f As frmMain = OpenMain()
        Try
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('tp', 'Nord')")
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            NewTP(f, "C", "Partner C")
            NewLT(f, "EPAL", "Europalette")
            Dim a As Integer = KeyOf("tauschpartner", "A"), b As Integer = KeyOf("tauschpartner", "B"), c As Integer = KeyOf("tauschpartner", "C")
            Dim l As Integer = KeyOf("ladungstraeger", "EPAL")
            ' Links C to Nord through a subquery on the group name.
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO grouprelations (type, group_key, type_key) VALUES ('tp', (SELECT key FROM groups WHERE name = 'Nord'), " & c & ")")
            ' From A as main account: R-1 gives B +10 (Eingang 10), and R-2 gives C -3 (Ausgang
            ' 3).
            Book(a, b, l, #6/1/2020#, 10, 0, "R-1")
            Book(a, c, l, #6/2/2020#, 0, 3, "R-2")
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            f.btnmakemain.PerformClick()

            ' partner text
            f.tbFilterTP.Text = "b"
            Assert.Equal("B", Kurzbez(f.grdTauschpartner))
            f.tbFilterTP.Text = ""
            ' group
            f.cb_groupTP.SelectedIndex = f.cb_groupTP.Items.Cast(Of clsGruppenelement).ToList.FindIndex(Function(g) g.name = "Nord")
            Assert.Equal("C", Kurzbez(f.grdTauschpartner))
            f.cb_groupTP.SelectedIndex = 0
            Assert.Equal("A,B,C", Kurzbez(f.grdTauschpartner))
            ' status: active, both, inactive
            Database.DBSpecial.ExecuteNonQuery("UPDATE tauschpartner SET inaktiv = 1 WHERE key = " & c)
            ' Indeterminate shows everyone, Unchecked only inactive partners, Checked only active
            ' ones.
            f.cb_tpstatus.CheckState = CheckState.Indeterminate
            Assert.Equal("A,B,C", Kurzbez(f.grdTauschpartner))
            f.cb_tpstatus.CheckState = CheckState.Unchecked
            Assert.Equal("C", Kurzbez(f.grdTauschpartner))
            f.cb_tpstatus.CheckState = CheckState.Checked
            Assert.Equal("A,B", Kurzbez(f.grdTauschpartner))
            f.cb_tpstatus.CheckState = CheckState.Indeterminate
            ' saldo of the main account: + and -
            f.cb_tpsaldofilter.CheckState = CheckState.Unchecked
            Assert.Equal("B", Kurzbez(f.grdTauschpartner))
            f.cb_tpsaldofilter.CheckState = CheckState.Checked
            Assert.Equal("C", Kurzbez(f.grdTauschpartner))
            f.cb_tpsaldofilter.CheckState = CheckState.Indeterminate
            ' carrier text
            f.tbFilterLT.Text = "x"
            Assert.Equal(0, f.grdLadungstraeger.Rows.Count)
            f.tbFilterLT.Text = "ep"
            Assert.Equal(1, f.grdLadungstraeger.Rows.Count)

            ' field filter on all partners
            f.grdTauschpartner.SelectAll()
            Application.DoEvents()
            Assert.Equal(2, f.grdKonto.Rows.Count)
            f.tb_belegnr.Text = "R-2"
            ' The ticked box applies the document-number filter and locks the field until it is
            ' cleared.
            f.cbfilterstate.Checked = True
            Assert.Equal(1, f.grdKonto.Rows.Count)
            Assert.Equal("R-2", f.grdKonto.Rows(0).Cells("belegnr").Value)
            Assert.False(f.tb_belegnr.Enabled)
            f.cbfilterstate.Checked = False
            Assert.Equal(2, f.grdKonto.Rows.Count)

            ' the date range is kept per user
            f.dtpabdatum.Value = #6/2/2020#
            f.cb_abdatum.Checked = True
            Assert.Equal(1, f.grdKonto.Rows.Count)
            ' Disconnecting clears the from-date box. Reconnecting to the same file brings back
            ' the user's start date and its box, while the end date stays unticked.
            f.SetDbStatus(False)
            Assert.False(f.cb_abdatum.Checked)
            Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, DBFile))
            f.SetDbStatus(True)
            Assert.True(f.cb_abdatum.Checked)
            Assert.False(f.cb_bisdatum.Checked)
            Assert.Equal(#6/2/2020#, f.dtpabdatum.Value)

            ' One booking with two equal lines of the same carrier counts both: C's balance turns
            ' from -3 to +1.
            Dim twice As New clsBuchung(a, c, #6/3/2020#)
            twice.AddBewegung(0, l, 2, 1, 0, 1, "")
            twice.AddBewegung(0, l, 2, 1, 0, 1, "")
            Assert.True(twice.UpdateComplete())
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            ' Setting the main account again recomputes the balances used by the filter. With B at
            ' +10 and C at +1, both are positive and none is negative.
            f.btnmakemain.PerformClick()
            f.cb_tpsaldofilter.CheckState = CheckState.Unchecked
            Assert.Equal("B,C", Kurzbez(f.grdTauschpartner))
            f.cb_tpsaldofilter.CheckState = CheckState.Checked
            Assert.Equal("", Kurzbez(f.grdTauschpartner))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' The account lines, sums, opening stock and reorder level, on both engines (PostgreSQL
    ''' returns column names in the case the queries quote them).
    ''' </summary>
    <Theory, InlineData(False), InlineData(True)>
    Public Sub AccountLinesOpeningStockAndReorderLevelKept(PostgreSQL As Boolean)
        ' The same steps run once on SQLite and once on PostgreSQL.
        Dim f As frmMain = OpenMain(PostgreSQL)
        Try
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            NewLT(f, "EPAL", "Europalette")
            Dim a As Integer = KeyOf("tauschpartner", "A"), b As Integer = KeyOf("tauschpartner", "B")
            Dim l As Integer = KeyOf("ladungstraeger", "EPAL")
            ' A receives 30 and gives 10 within a range starting 5/1, so the one line gives
            ' Eingang 30, period Ausgang 10 and a balance of 20.
            Book(a, b, l, #6/1/2020#, 30, 10)
            f.dtpabdatum.Value = #5/1/2020#
            f.cb_abdatum.Checked = True
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            f.btnmakemain.PerformClick()
            f.grdTauschpartner.SelectAll()
            Application.DoEvents()
            Assert.Equal(1, f.grdKonto.Rows.Count)
            Assert.Equal(30L, CLng(f.grdKonto.Rows(0).Cells("Eingang").Value))
            Assert.Equal(ml.getML("grdKontoColumnltinput"), f.grdKonto.Columns("Eingang").HeaderText)
            Assert.Equal(10L, CLng(f.grdKontosummebetween.Rows(0).Cells("Ausgang").Value))
            Dim sum As DataGridView = f.grdKontoSumme
            Assert.Equal(20L, CLng(sum.Rows(0).Cells("Saldo").Value))

            ' stock 50 typed: the opening stock kept is 50 - 30 + 10
            sum.CurrentCell = sum.Rows(0).Cells("Bestand")
            Assert.True(sum.IsCurrentCellInEditMode)
            sum.EditingControl.Text = "50"
            sum.EndEdit()
            ' The stored value is the typed stock minus the booked balance: 50 - 20 = 30.
            Assert.Equal(30L, CLng(Scalar("SELECT value FROM bestand WHERE tp_key = " & a & " AND lt_key = " & l)))
            ' reorder level 60: the stock is under it and marked
            sum.CurrentCell = sum.Rows(0).Cells("minvalue")
            sum.EditingControl.Text = "60"
            sum.EndEdit()
            Assert.Equal(60L, CLng(Scalar("SELECT minvalue FROM bestand WHERE tp_key = " & a & " AND lt_key = " & l)))
            Assert.Equal(Color.Red, sum.Rows(0).Cells("Bestand").Style.BackColor)

            ' kept after a refresh
            f.btnmakemain.PerformClick()
            f.grdTauschpartner.SelectAll()
            Application.DoEvents()
            Assert.Equal(50L, CLng(f.grdKontoSumme.Rows(0).Cells("Bestand").Value))
            Assert.Equal(60L, CLng(f.grdKontoSumme.Rows(0).Cells("minvalue").Value))
            Assert.Equal(Color.Red, f.grdKontoSumme.Rows(0).Cells("Bestand").Style.BackColor)

            ' A's opening stock of a second carrier has no reorder level, B's has one: A's stock
            ' of it below zero gives no alarm.
            NewLT(f, "GIBO", "Gitterbox")
            Dim g As Integer = KeyOf("ladungstraeger", "GIBO")
            ' A gives 5 Gitterboxen, so A's stock of them is 0 - 5 = -5. Only B has a reorder
            ' level for this carrier, 5, so A's negative stock must not be marked. EPAL, at 50
            ' below 60, must be.
            Book(a, b, g, #6/2/2020#, 0, 5)
            Database.AnfangsbestandSet(a, g, 0)
            Database.AnfangsbestandSet(b, g, 10)
            Database.MeldebestandSet(b, g, 5)
            f.btnmakemain.PerformClick()
            Assert.Contains(ml.getML("rowstatemeldebestand"), RowNote(f, l))
            Assert.DoesNotContain(ml.getML("rowstatemeldebestand"), RowNote(f, g))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GridColumnsHideShowSaveResetPerUser()
        Dim f As frmMain = OpenMain()
        Try
            NewTP(f, "A", "Partner A")
            Dim grd As DataGridView = f.grdTauschpartner
            ' Column layouts are stored per grid and user under this key.
            Dim stateKey As String = "grdTauschpartner|benutzerkey_" & DBBenutzer.key
            ' a right click on a header opens the column menu
            Dim onHeader As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            ' A right click on a column header (row -1) opens the column menu. Its Tag records
            ' which grid the menu acts on.
            onHeader.Invoke(grd, {New DataGridViewCellMouseEventArgs(grd.Columns("bez2").Index, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
            Assert.Same(grd, f.cmnu_grid.Tag)
            ' The menu item is found by the column's header text, and its check mark shows the
            ' column's visibility.
            Dim item As ToolStripMenuItem = f.mnucolumns.DropDownItems.Cast(Of ToolStripMenuItem).First(Function(i) i.Text = grd.Columns("bez2").HeaderText)
            Assert.True(item.Checked)
            item.PerformClick()
            Assert.False(grd.Columns("bez2").Visible)
            f.cmnu_grid.Close()
            ' A changed width lets the saved state be compared beyond visibility alone.
            grd.Columns("bez1").Width = 123

            ' saved for this user and applied again when the grid is refilled
            f.mnusavegridstate.PerformClick()
            ' The stored string must equal the grid's current serialized state.
            Dim saved As String = Allgemein.grd_GetColumnState(grd)
            Assert.Equal(saved, Database.SystemGetString(stateKey))
            ' Changing the filter refills the grid. The saved state is applied again, so the
            ' hidden column and the width survive.
            f.tbFilterTP.Text = "a"
            Assert.Equal(saved, Allgemein.grd_GetColumnState(grd))
            Assert.False(grd.Columns("bez2").Visible)
            Assert.Equal(123, grd.Columns("bez1").Width)

            ' shown again from the menu
            onHeader.Invoke(grd, {New DataGridViewCellMouseEventArgs(grd.Columns("bez1").Index, -1, 5, 5, New MouseEventArgs(MouseButtons.Right, 1, 5, 5, 0))})
            item = f.mnucolumns.DropDownItems.Cast(Of ToolStripMenuItem).First(Function(i) i.Text = grd.Columns("bez2").HeaderText)
            Assert.False(item.Checked)
            item.PerformClick()
            Assert.True(grd.Columns("bez2").Visible)
            f.cmnu_grid.Close()

            ' reset: the user's layout is gone and the default layout applies
            grd.Columns("bez2").Visible = False
            f.mnuresetgridstate.PerformClick()
            Assert.Equal("", Database.SystemGetString(stateKey))
            Assert.True(grd.Columns("bez2").Visible)
            Assert.False(grd.Columns("key").Visible)
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Right click on a selected row: the row menu (cmnu_grid2).
    ''' </summary>
    Private Shared Sub RowMenu(grd As DataGridView, row As DataGridViewRow, col As String)
        ' The selection is reduced to this one row before the right click, so the row menu acts on
        ' that row alone.
        grd.ClearSelection()
        row.Selected = True
        Dim onClick As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellMouseClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        ' OnCellMouseClick is protected and is invoked by reflection with a right-button click
        ' inside the given cell.
        onClick.Invoke(grd, {New DataGridViewCellMouseEventArgs(grd.Columns(col).Index, row.Index, 2, 2, New MouseEventArgs(MouseButtons.Right, 1, 2, 2, 0))})
    End Sub

    <Fact>
    Public Sub UnlockFromRowMenu()
        Dim f As frmMain = OpenMain()
        Try
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            NewLT(f, "EPAL", "Europalette")
            Dim a As Integer = KeyOf("tauschpartner", "A"), b As Integer = KeyOf("tauschpartner", "B")
            Dim l As Integer = KeyOf("ladungstraeger", "EPAL")
            Book(a, b, l, #6/1/2020#, 10, 0)
            ' left locked by another client
            Database.DBSpecial.ExecuteNonQuery("UPDATE tauschpartner SET lock = 1 WHERE key = " & a)
            Database.DBSpecial.ExecuteNonQuery("UPDATE ladungstraeger SET lock = 1")
            Database.DBSpecial.ExecuteNonQuery("UPDATE bewegungen_kopf SET lock = 1")
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            f.btnmakemain.PerformClick()
            ' Selecting B loads the A-B booking into the account grid, which shows its lock flag.
            RowOf(f.grdTauschpartner, b).Selected = True
            Application.DoEvents()
            Assert.Equal(1L, CLng(f.grdKonto.Rows(0).Cells("lock").Value))

            ' editing is refused while locked
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            ' With A locked, the edit dialog is refused with message017.
            f.btnTauschpartnerEdit.PerformClick()
            Assert.Equal(ml.getML("message017"), LastMessage)

            RowMenu(f.grdTauschpartner, RowOf(f.grdTauschpartner, a), "kurzbez")
            Assert.Same(f.grdTauschpartner, f.cmnu_grid2.Tag)
            ' Unlocking clears the lock both in the database and in the grid's row.
            f.mnuunlock.PerformClick()
            f.cmnu_grid2.Close()
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM tauschpartner WHERE key = " & a)))
            Assert.Equal(0L, CLng(RowOf(f.grdTauschpartner, a).Cells("lock").Value))

            RowMenu(f.grdLadungstraeger, RowOf(f.grdLadungstraeger, l), "kurzbez")
            f.mnuunlock.PerformClick()
            f.cmnu_grid2.Close()
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM ladungstraeger WHERE key = " & l)))

            ' B is selected again so the account grid is reloaded before its booking line gets the
            ' row menu.
            RowOf(f.grdTauschpartner, b).Selected = True
            Application.DoEvents()
            RowMenu(f.grdKonto, f.grdKonto.Rows(0), "belegnr")
            f.mnuunlock.PerformClick()
            f.cmnu_grid2.Close()
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM bewegungen_kopf")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AccountViewSums()
        Dim f As frmMain = OpenMain()
        Try
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            NewLT(f, "EPAL", "Europalette")
            ' Keys are read inline. The carrier query takes the first row, and EPAL is the only
            ' carrier here.
            Dim a As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM tauschpartner WHERE kurzbez = 'A'", False).Tables("table").Rows(0)(0))
            Dim b As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM tauschpartner WHERE kurzbez = 'B'", False).Tables("table").Rows(0)(0))
            Dim l As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM ladungstraeger", False).Tables("table").Rows(0)(0))
            ' Three bookings: 10 for A before the range, 5 in and 2 out in June inside it, and 4
            ' for A after it, booked from B's side.
            Book(a, b, l, #1/10/2020 10:00#, 10, 0)
            Book(a, b, l, #6/15/2020 10:00#, 5, 2)
            Book(b, a, l, #1/10/2021 10:00#, 0, 4)
            ' The range runs from 3/1/2020 to 12/31/2020, with both bounds ticked.
            f.dtpabdatum.Value = #3/1/2020#
            f.dtpbisdatum.Value = #12/31/2020#
            f.cb_abdatum.Checked = True
            f.cb_bisdatum.Checked = True
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            f.btnmakemain.PerformClick()
            Assert.Equal(a, Database.mainkey)
            f.grdTauschpartner.ClearSelection()
            RowOf(f.grdTauschpartner, b).Selected = True
            Application.DoEvents()
            ' Only the June booking is listed. The total sum still holds Eingang 15, made of 10
            ' before the range and 5 within it, while Ausgang is 2.
            Assert.Equal(1, f.grdKonto.Rows.Count)
            Dim sum As DataGridViewRow = f.grdKontoSumme.Rows(0)
            Assert.Equal(15L, CLng(sum.Cells("Eingang").Value))
            Assert.Equal(2L, CLng(sum.Cells("Ausgang").Value))
            Assert.Equal(10L, CLng(f.grdKontosummebefore.Rows(0).Cells("Eingang").Value))
            Assert.Equal(5L, CLng(f.grdKontosummebetween.Rows(0).Cells("Eingang").Value))
            Assert.Equal(2L, CLng(f.grdKontosummebetween.Rows(0).Cells("Ausgang").Value))
            ' without the end date the booking after the range counts too
            f.cb_bisdatum.Checked = False
            Assert.Equal(2, f.grdKonto.Rows.Count)
            Assert.Equal(19L, CLng(f.grdKontoSumme.Rows(0).Cells("Eingang").Value))
            Assert.Equal(17L, CLng(f.grdKontoSumme.Rows(0).Cells("Saldo").Value))
            Assert.Equal(ml.getML("SumTotal"), f.Summe.Text)
        Finally
            f.Close()
        End Try
    End Sub

End Class

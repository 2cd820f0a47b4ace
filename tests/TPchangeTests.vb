''' <summary>
''' Drives frmTPchange, the partner-picking dialog, along three paths: changing partner 1 of a
''' stored booking from frmBuchung, locking a user to one partner in the DB settings, and narrowing
''' the dialog's list by group and text on SQLite and on PostgreSQL. Modal windows are answered by
''' FormHandlers, which TestEnv's watcher runs on the window's own thread once it shows. Every
''' handler must therefore be set before the click or ShowDialog that opens its window. Each test
''' starts on a new database, and its records are made through the program's own classes.
''' </summary>
Public Class TPchangeTests

    ''' <summary>
    ''' The " GmbH" suffix on bez1 is what the lock test later finds at the start of the account
    ''' label; killed marks a partner that the dialog must not offer.
    ''' </summary>
    Private Function NewTP(ByVal kurzbez As String, Optional ByVal killed As Boolean = False) As Integer
        Dim tp As New clsTauschpartner
        tp.kurzbez = kurzbez
        tp.bez1 = kurzbez & " GmbH"
        tp.killed = killed
        Assert.True(tp.Update)
        Return CInt(tp.key)
    End Function

    ''' <summary>
    ''' One carrier line with 5 on partner 1's side and 0 on partner 2's, booked at the current
    ''' time; returns the head key that the assertions look for.
    ''' </summary>
    Private Function NewBooking(ByVal tp1 As Integer, ByVal tp2 As Integer, ByVal lt As Integer) As Integer
        Dim b As New clsBuchung(tp1, tp2, Now)
        b.AddBewegung(0, lt, 5, 1, 0, 1, "")
        Assert.True(b.UpdateComplete)
        Return b.kopf_key
    End Function

    Private Function NewLT() As Integer
        Dim lt As New clsLadungstraeger
        lt.kurzbez = "EUR"
        lt.bez1 = "Euro pallet"
        Assert.True(lt.Update)
        Return CInt(lt.key)
    End Function

    ''' <summary>Head keys of the account of the partner, as the main window builds it.</summary>
    Private Function AccountKopfKeys(ByVal tp As Integer) As List(Of Integer)
        ' All partners and all carriers serve as the other side and every filter is empty, so the
        ' result is every booking head on the partner's account.
        Dim sql As String = GetKontoSQL(CStr(tp), "SELECT key FROM tauschpartner", "SELECT key FROM ladungstraeger", "", "", "")
        Return Database.DBSpecial.GetDataset(sql).Tables("table").Rows.Cast(Of DataRow).Select(Function(r) CInt(r("kopf_key"))).ToList
    End Function

    ''' <summary>
    ''' Keys are returned in grid order, so the array comparisons in the tests also check the order
    ''' of the list.
    ''' </summary>
    Private Shared Function GridKeys(ByVal f As frmTPchange) As List(Of Integer)
        Return f.grdTP.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("key").Value)).ToList
    End Function

    Private Shared Sub Choose(ByVal f As frmTPchange, ByVal key As Integer)
        ' First throws if the key is not in the grid, which fails the test inside the handler;
        ' setting CurrentCell makes that row the chosen one before OK.
        Dim row As DataGridViewRow = f.grdTP.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("key").Value) = key)
        f.grdTP.CurrentCell = row.Cells("kurzbez")
        f.btnok.PerformClick()
    End Sub

    <Fact>
    Public Sub ChangePartner1OfStoredBooking()
        Dim file As String = NewSQLiteDB()
        Dim a As Integer = NewTP("Alpha"), b As Integer = NewTP("Beta"), c As Integer = NewTP("Gamma")
        Dim dead As Integer = NewTP("Dead", True)
        Dim kopf As Integer = NewBooking(a, b, NewLT())

        Dim offered As List(Of Integer) = Nothing
        Dim title As String = ""
        ' The results are captured in outer variables because the dialog is closed by the time the
        ' assertions run; only Gamma should be offered, since Alpha and Beta are already on the
        ' booking and Dead is killed.
        FormHandlers("frmTPchange") = Sub(f)
                                          Dim tc As frmTPchange = CType(f, frmTPchange)
                                          offered = GridKeys(tc)
                                          title = tc.Text
                                          Choose(tc, c)
                                      End Sub
        FormHandlers("frmBuchung") = Sub(f)
                                         Dim fb As frmBuchung = CType(f, frmBuchung)
                                         ' This click opens frmTPchange, which the handler above
                                         ' answers; OK then stores the changed booking.
                                         fb.btnchangetp1.PerformClick()
                                         fb.btnok.PerformClick()
                                     End Sub
        ' As the main window's Buchung_Edit does.
        Dim frm As frmBuchung = Palettenkonto_v3.My.MyProject.Forms.frmBuchung
        frm.buchung(0) = New clsBuchung("", Nothing)
        Assert.True(frm.buchung(0).Load(kopf))
        ' The lock is taken before the dialog and released after it, and the default instance is
        ' dropped so that later tests get a new window.
        Assert.True(frm.buchung(0).Locking(True))
        frm.ShowDialog()
        frm.buchung(0).Locking(False)
        Palettenkonto_v3.My.MyProject.Forms.frmBuchung = Nothing

        Assert.Equal(ml.getML("BuchungTPchange", "1"), title)
        Assert.Equal({c}, offered.ToArray)
        Assert.DoesNotContain(dead, offered)
        Dim saved As New clsBuchung("", Nothing)
        Assert.True(saved.Load(kopf))
        Assert.Equal(CStr(c), saved.tp1.key)
        Assert.Equal(CStr(b), saved.tp2.key)
        ' After the change the booking moves from Alpha's account to Gamma's, while partner 2
        ' stays Beta.
        Assert.Contains(kopf, AccountKopfKeys(c))
        Assert.DoesNotContain(kopf, AccountKopfKeys(a))
    End Sub

    ''' <summary>Logs in through the login window: as hans, or as admin when user is "".</summary>
    Private Sub Login(ByVal main As frmMain, ByVal file As String, ByVal user As String, ByVal password As String)
        ' Disconnects first; the connect then opens frmLogin, which this handler fills in, with
        ' the admin box checked only for an empty user name.
        main.SetDbStatus(False)
        FormHandlers("frmLogin") = Sub(f)
                                       Dim l As frmLogin = CType(f, frmLogin)
                                       l.cb_adminlogin.Checked = (user = "")
                                       l.tbloginusername.Text = user
                                       l.tbloginpassword.Text = password
                                       l.btnok.PerformClick()
                                   End Sub
        main.SetDbStatus(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
    End Sub

    ''' <summary>DB settings › users: a button of the locked partner for the user, then OK. Returns the shown partner.</summary>
    Private Function LockButton(ByVal main As frmMain, ByVal key As Integer, ByVal Clear As Boolean) As String
        Dim lockedText As String = Nothing
        FormHandlers("frmEinstellungenDB") = Sub(f)
                                                 Dim s As frmEinstellungenDB = CType(f, frmEinstellungenDB)
                                                 s.tabSetup.SelectedTab = s._setupUser
                                                 ' Tree nodes are keyed by the user key as a string;
                                                 ' the select button opens frmTPchange, which the
                                                 ' caller's handler must answer.
                                                 s.tvBenutzer.SelectedNode = s.tvBenutzer.Nodes(CStr(key))
                                                 If Clear Then s.btneraselockedtp.PerformClick() Else s.btnSelectLockedTP.PerformClick()
                                                 lockedText = s.lbllockedtp.Text
                                                 s.btnok.PerformClick()
                                             End Sub
        ' The settings window is modal, so its handler has set lockedText before this click
        ' returns.
        main.MnudbsetupToolStripMenuItem1.PerformClick()
        Return lockedText
    End Function

    <Fact>
    Public Sub UserLockedToPartnerSeesOnlyItsAccount()
        Dim file As String = NewSQLiteDB()
        Dim a As Integer = NewTP("Alpha"), b As Integer = NewTP("Beta"), c As Integer = NewTP("Gamma")
        Dim lt As Integer = NewLT()
        Dim kopfAB As Integer = NewBooking(a, b, lt)
        Dim kopfCB As Integer = NewBooking(c, b, lt)
        Dim user As New clsBenutzer(0, "hans", "pw")
        Assert.True(user.Update)
        ' The admin password is stored encoded, and turning on user control makes every connect
        ' ask for a login.
        Database.SystemSet("adminkennwort", CodeString("secret", True, False, True), Nothing)
        Database.SystemSet("benutzersteuerung", "1", Nothing)

        FormHandlers("frmTip") = Sub(tip) tip.Close()
        Dim main As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        main.Show()
        Application.DoEvents()
        Login(main, file, "", "secret")
        FormHandlers("frmTPchange") = Sub(f) Choose(CType(f, frmTPchange), a)
        Assert.StartsWith("Alpha", LockButton(main, user.key, False))

        Login(main, file, "hans", "pw")
        ' Once logged in, the user's locked partner becomes the main partner and cannot be
        ' changed.
        Assert.Equal(a, Database.mainkey)
        Assert.False(main.btnmakemain.Enabled)
        ' All partners selected: the account of the main partner against everyone.
        main.grdTauschpartner.SelectAll()
        Assert.StartsWith("Alpha GmbH / ", main.lblKontoInfo.Text)
        Dim shown As List(Of Integer) = main.grdKonto.Rows.Cast(Of DataGridViewRow).Select(Function(r) CInt(r.Cells("kopf_key").Value)).ToList
        Assert.Contains(kopfAB, shown)
        Assert.DoesNotContain(kopfCB, shown)

        ' "Clear" removes the lock.
        Login(main, file, "", "secret")
        ' Clearing leaves only a line break in the label; after the next login the lock key is 0
        ' and the main button is enabled again.
        Assert.Equal(vbNewLine, LockButton(main, user.key, True))
        Login(main, file, "hans", "pw")
        Assert.Equal(0, DBBenutzer.LockedTPKey)
        Assert.True(main.btnmakemain.Enabled)
        main.Close()
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub ListNarrowsByGroupAndText_OkNeedsARow(PostgreSQL As Boolean)
        If PostgreSQL Then NewPostgreSQLDB() Else NewSQLiteDB()
        ' The quote in O'Neil checks that the text filter copes with a quote character on both
        ' databases.
        Dim a As Integer = NewTP("Alpha"), b As Integer = NewTP("Beta"), c As Integer = NewTP("Gamma"), d As Integer = NewTP("O'Neil")
        Dim groups As New clsGruppeWithGroups(Elementtypes.tp)
        groups.Add("Nord")
        ' The group is marked changed so that WriteToDB stores it; Beta then gets its key as its
        ' only group.
        groups.Groupelements(0).changed = True
        Assert.True(groups.WriteToDB())
        Dim tp As New clsTauschpartner
        tp.Load(b)
        tp.Groups.colInKey.Add(groups.Groupelements(0).Key)
        Assert.True(tp.Update)

        Dim all, grouped, texted, quoted As List(Of Integer)
        Dim stayedOpen As Boolean
        FormHandlers("frmTPchange") = Sub(f)
                                          Dim tc As frmTPchange = CType(f, frmTPchange)
                                          all = GridKeys(tc)
                                          ' Index 1 is the Nord group and leaves only Beta; index
                                          ' 0 lifts the group filter again.
                                          tc.cbgroup.SelectedIndex = 1
                                          grouped = GridKeys(tc)
                                          tc.cbgroup.SelectedIndex = 0
                                          ' "gaM" finds Gamma regardless of case.
                                          tc.tbfilter.Text = "gaM"
                                          texted = GridKeys(tc)
                                          tc.tbfilter.Text = "'"
                                          quoted = GridKeys(tc)
                                          ' With "zzz" no row is left, so OK keeps the window open
                                          ' with DialogResult None, and Exit then cancels it.
                                          tc.tbfilter.Text = "zzz"
                                          tc.btnok.PerformClick()
                                          stayedOpen = (tc.DialogResult = DialogResult.None)
                                          tc.btnexit.PerformClick()
                                      End Sub
        ' Alpha is passed as the forbidden partner, so the unfiltered list holds only Beta, Gamma
        ' and O'Neil.
        Dim frm As New frmTPchange With {.TPKey_forbidden_1 = a, .TPGruppen = New clsGruppeWithGroups(Elementtypes.tp)}
        Assert.Equal(DialogResult.Cancel, frm.ShowDialog())
        Assert.Equal({b, c, d}, all.ToArray)
        Assert.Equal({b}, grouped.ToArray)
        Assert.Equal({c}, texted.ToArray)
        Assert.Equal({d}, quoted.ToArray)
        Assert.True(stayedOpen)
        ' A cancelled dialog leaves TPKey at 0.
        Assert.Equal(0, frm.TPKey)
    End Sub

End Class

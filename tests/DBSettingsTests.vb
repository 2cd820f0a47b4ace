Imports System.Reflection

''' <summary>
''' Datenbank › Einstellungen DB, run from the main menu on input typed into the dialog, and the
''' login with user control. Each job is checked again after reconnecting.
''' </summary>
Public Class DBSettingsTests
    ''' <summary>
    ''' Exceptions thrown by form handlers are collected here instead of escaping the handler.
    ''' Dialog and NewBookingDialog clear the list before opening their form and rethrow its first
    ''' entry afterwards, so an assertion that fails inside a dialog still fails the test.
    ''' </summary>
    Private Errors As New List(Of Exception)

    ''' <summary>
    ''' Returns the default frmMain instance from My.Forms. While that form is not yet visible, it
    ''' first runs the one-time setup: it initialises the test environment, registers a handler that
    ''' closes frmTip whenever that form shows, and then shows the main form. Later calls find the
    ''' form visible and skip all of this.
    ''' </summary>
    Private Function Main() As frmMain
        Dim m As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        If Not m.Visible Then
            TestEnv.Init()
            FormHandlers("frmTip") = Sub(tip) tip.Close()
            m.Show()
            ' Processes the messages queued by Show before any test touches the main form's
            ' controls.
            Application.DoEvents()
        End If
        Return m
    End Function

    ''' <summary>
    ''' Swaps in a fresh SQLite database between SetDbStatus(False) and SetDbStatus(True), so every
    ''' test that starts with NewDB works on an empty database. Reloaded uses the same off/on
    ''' bracket.
    ''' </summary>
    Private Function NewDB() As frmMain
        Dim m As frmMain = Main()
        m.SetDbStatus(False)
        TestEnv.NewSQLiteDB()
        m.SetDbStatus(True)
        Return m
    End Function

    ''' <summary>Disconnects, connects the same database again and loads its settings.</summary>
    Private Function Reloaded() As clsEinstellungenDB
        ' The file name must be read before disconnecting, because the reconnect below needs it.
        Dim file As String = Database.DBName
        Main().SetDbStatus(False)
        ' If the connection fails, the test fails here, before any settings are read.
        Assert.True(ConnectToDatabase(clsDatenbank.DBTypes.SQLite, file))
        Main().SetDbStatus(True)
        ' A new settings object is loaded after reconnecting, so assertions on the returned object
        ' check what reached the database rather than what a dialog held in memory.
        Dim es As New clsEinstellungenDB
        es.Load()
        Return es
    End Function

    ''' <summary>Runs the action on the modal form T when it shows; a form left open is closed, discarding.</summary>
    Private Sub OnForm(Of T As Form)(action As Action(Of T))
        ' The handler is keyed by the form's type name, the same kind of key Main uses for
        ' "frmTip". It must be registered before the click that shows the form.
        FormHandlers(GetType(T).Name) = Sub(f)
                                            ' The action's failure is caught so the cleanup below
                                            ' still closes the form. The exception is kept in
                                            ' Errors to be rethrown by the caller.
                                            Try
                                                action(CType(f, T))
                                            Catch ex As Exception
                                                Errors.Add(ex)
                                            End Try
                                            ' This runs when the action neither closed the form
                                            ' nor caused it to close. This happens when only
                                            ' checks were made or an assertion failed part way.
                                            If f.Visible Then
                                                ' The queue is reset and given a single Yes in one
                                                ' locked step, so a question raised while closing is
                                                ' answered by exactly that Yes.
                                                SyncLock Answers
                                                    Answers.Clear()
                                                    Answers.Enqueue(DialogResult.Yes)
                                                End SyncLock
                                                f.Close()
                                                ' The queue is emptied again after closing, so an
                                                ' unused Yes cannot answer a question in a later
                                                ' step of the test.
                                                Answers.Clear()
                                            End If
                                        End Sub
    End Sub

    ''' <summary>Opens Datenbank › Einstellungen DB and runs the action on the dialog.</summary>
    Private Sub Dialog(action As Action(Of frmEinstellungenDB))
        ' Errors left over from an earlier dialog or booking must not be rethrown for this one.
        Errors.Clear()
        OnForm(action)
        ' The settings dialog is modal, so this click returns only after the handler registered by
        ' OnForm has run and the dialog has closed.
        Main().MnudbsetupToolStripMenuItem1.PerformClick()
        ' The first collected exception becomes the inner exception, which keeps the original
        ' assertion message and stack.
        If Errors.Count > 0 Then Throw New Exception("in a dialog", Errors(0))
    End Sub

    ''' <summary>Picks a page in the dialog's left list.</summary>
    Private Sub Page(d As frmEinstellungenDB, name As String)
        ' The name is a page key such as "_setupUser". DoEvents lets the page switch finish before
        ' controls on that page are used.
        d.SetupListFromTabControl1.SelectItem(name)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Calls a protected On* method of the control through reflection, so the control raises its
    ''' event as if the input had come from the user. If no non-public instance method of that name
    ''' exists, GetMethod returns Nothing and Invoke throws a NullReferenceException.
    ''' </summary>
    Private Sub Raise(c As Control, method As String, e As EventArgs)
        c.GetType.GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
    End Sub

    ''' <summary>A click on a check box: it toggles, then the mouse goes up.</summary>
    Private Sub Click(cb As CheckBox)
        ' Checked is changed before OnMouseUp is raised, so code reacting to the mouse-up sees the
        ' new state, as it would after a real click. The point (2, 2) lies inside the box.
        cb.Checked = Not cb.Checked
        Raise(cb, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0))
    End Sub

    Private Sub DoubleClick(d As frmEinstellungenDB, node As TreeNode)
        ' The event arguments carry a click count of 2 for the given node.
        Raise(d.tvBenutzer, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 1, 1))
    End Sub

    ''' <summary>Clicks a grid cell the program opens by code, types the text and leaves the cell.</summary>
    Private Sub EditCell(g As DataGridView, row As Integer, column As String, text As String)
        ' Setting CurrentCell alone does not open an editor here. The raised CellClick must do
        ' that, otherwise EditingControl is Nothing on the next step and the typing fails.
        g.CurrentCell = g.Rows(row).Cells(column)
        Raise(g, "OnCellClick", New DataGridViewCellEventArgs(g.Columns(column).Index, row))
        g.EditingControl.Text = text
        ' EndEdit commits the typed text to the cell, like leaving it.
        g.EndEdit()
    End Sub

    Private Sub SelectRow(g As DataGridView, row As Integer)
        ' Clearing first leaves exactly one selected row, so buttons that act on the selection
        ' cannot also act on rows selected by an earlier step.
        g.ClearSelection()
        g.Rows(row).Selected = True
    End Sub

    ''' <summary>Switches user control on with the admin password, on the users page.</summary>
    Private Sub UserControlOn(d As frmEinstellungenDB, password As String)
        Page(d, "_setupUser")
        d.tbadminpassword.Text = password
        ' An OK is queued for the message box that toggling user control shows. The password test
        ' shows a message both when the password is refused and when it is accepted.
        Answers.Enqueue(DialogResult.OK)
        ' The password is entered before the click, because switching on is what checks it.
        Click(d.cb_usercontrol)
    End Sub

    Private Sub AddUser(d As frmEinstellungenDB, name As String, password As String)
        ' The handler fills the add-user form and confirms it. It is registered before the add
        ' button is clicked, because that click shows the form.
        OnForm(Of frmBenutzerAdd)(Sub(a)
                                      a.tbusername.Text = name
                                      a.tbpassword.Text = password
                                      a.btnok.PerformClick()
                                  End Sub)
        d.btnadduser.PerformClick()
    End Sub

    Private Function UserNode(d As frmEinstellungenDB, name As String) As TreeNode
        ' Only top-level nodes are searched, with an exact, case-sensitive match. First throws an
        ' InvalidOperationException if no user node has that text, for example after the user was
        ' renamed.
        Return d.tvBenutzer.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = name)
    End Function

    ''' <summary>The next login: a user name ("" for the admin) and the passwords typed in turn.</summary>
    Private Sub Login(user As String, ParamArray passwords() As String)
        ' The queue is captured by the handler, so each login attempt takes the next password. For
        ' example, ("meier", "falsch", "pass1") tries falsch, then pass1 if the form is still
        ' open.
        Dim q As New Queue(Of String)(passwords)
        OnForm(Of frmLogin)(Sub(l)
                                ' An empty user name selects the admin login check box.
                                l.cb_adminlogin.Checked = (user = "")
                                l.tbloginusername.Text = user
                                ' The loop stops as soon as a password closes the form. If every
                                ' password fails, the form stays open and OnForm closes it with a
                                ' queued Yes.
                                Do While q.Count > 0 AndAlso l.Visible
                                    l.tbloginpassword.Text = q.Dequeue
                                    l.btnok.PerformClick()
                                Loop
                            End Sub)
    End Sub

    Private Function Values(stm As String) As String()
        ' Reads the first column of every row of the dataset's table named "table", as strings, in
        ' the order the query returns them.
        Return Database.DBSpecial.GetDataset(stm).Tables("table").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString).ToArray
    End Function

    ''' <summary>Opens a new booking from the main menu for the partner rows; the last is the current one.</summary>
    Private Sub NewBookingDialog(m As frmMain, action As Action(Of frmBuchung), ParamArray tpRows() As Integer)
        Dim g As DataGridView = m.grdTauschpartner
        ' CurrentCell must be a visible cell, so the first visible column is used. The last listed
        ' row becomes the current row.
        g.CurrentCell = g.Rows(tpRows.Last).Cells(g.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
        g.ClearSelection()
        ' For example, NewBookingDialog(m, action, 0, 1) selects rows 0 and 1, with row 1 current.
        For Each r In tpRows
            g.Rows(r).Selected = True
        Next
        Errors.Clear()
        OnForm(Of frmBuchung)(Sub(b)
                                  action(b)
                                  ' After the checks, the booking form is left through its exit
                                  ' button, so every booking dialog in these tests closes the same
                                  ' way.
                                  b.btnexit.PerformClick()
                              End Sub)
        ' The new-booking menu item shows frmBuchung modally, so the handler has finished when
        ' this call returns.
        m.mnubewbuchung.PerformClick()
        If Errors.Count > 0 Then Throw New Exception("in the booking dialog", Errors(0))
    End Sub

    <Fact>
    Public Sub DatabasePageIsSavedAndResetsGridLayouts()
        NewDB()
        ' A stored grid layout is planted so the test can check, after the dialog, that the reset
        ' button cleared it.
        Database.SystemSet("grdkonto|benutzerkey_0", "key:1:50:0;")
        ' The event args are kept in variables so their Handled flags can be read once the dialog
        ' has closed.
        Dim letter As New KeyPressEventArgs("a"c), digit As New KeyPressEventArgs("7"c)
        Dialog(Sub(d)
                   d.tbDBIntervall.Value = 35
                   ' The info label must follow the interval value as soon as it changes.
                   Assert.Equal("35", d.lblDBIntervallInfo.Text)
                   ' the page list shows the names, and images only in an image column
                   Assert.All(d.SetupListFromTabControl1.lstEinstellungen.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso c.DataPropertyName <> "Text"), Sub(c) Assert.IsType(Of DataGridViewImageColumn)(c))
                   d.cb_saldocalc.Checked = True
                   d.tb_DBIP.Text = "127.0.0.1"
                   ' The letter is expected to be marked Handled, which blocks it, while the digit
                   ' passes. Both flags are asserted after the dialog.
                   Raise(d.tb_DBPort, "OnKeyPress", letter)
                   Raise(d.tb_DBPort, "OnKeyPress", digit)
                   ' 70000 lies above the highest TCP port. After validation the box is expected
                   ' to show 65535.
                   d.tb_DBPort.Text = "70000"
                   d.ValidateChildren()
                   Assert.Equal("65535", d.tb_DBPort.Text)
                   ' The reset asks first, so an OK is queued before the click.
                   Answers.Enqueue(DialogResult.OK)
                   d.btnresetgrids.PerformClick()
                   Assert.Equal(ml.getML("message031"), LastMessage())
                   d.btnok.PerformClick()
               End Sub)
        Assert.True(letter.Handled)
        Assert.False(digit.Handled)
        ' After the reset, the planted layout key is stored as an empty string.
        Assert.Equal("", Database.SystemGetString("grdkonto|benutzerkey_0"))
        ' The interval is checked both on the live Database object and, after reconnecting, in the
        ' stored settings.
        Assert.Equal(35, Database.DBcheckIntervall)
        Dim es As clsEinstellungenDB = Reloaded()
        Assert.Equal(35, es.DBcheckIntervall)
        Assert.True(es.SaldoCalc)
        Assert.Equal("127.0.0.1", es.DBIP)
        Assert.Equal(65535, es.DBPort)
    End Sub

    <Fact>
    Public Sub UserControlNeedsAnAdminPasswordOfFiveCharacters()
        NewDB()
        Dialog(Sub(d)
                   ' A four-character password is refused with message009, and user control stays
                   ' off, which keeps the add-user button disabled.
                   UserControlOn(d, "abcd")
                   Assert.Equal(ml.getML("message009"), LastMessage())
                   Assert.False(d.cb_usercontrol.Checked)
                   Assert.False(d.btnadduser.Enabled)
                   ' Five characters are accepted: the confirmation message is formatted with the
                   ' password, adding users is enabled, and the password box is locked.
                   UserControlOn(d, "abcde")
                   Assert.Equal(ml.getML("message028", "abcde"), LastMessage())
                   Assert.True(d.btnadduser.Enabled)
                   Assert.False(d.tbadminpassword.Enabled)
                   d.btnok.PerformClick()
               End Sub)
        ' With user control saved, the reconnect inside Reloaded asks for a login, so the admin
        ' login must be queued before it.
        Login("", "abcde")
        Dim es As clsEinstellungenDB = Reloaded()
        Assert.True(es.Benutzersteuerung)
        Assert.Equal("abcde", es.Adminkennwort)
        ' The admin login leaves the current user with key 0. A user built with the admin name
        ' also passes every right check.
        Assert.Equal(0, DBBenutzer.key)
    End Sub

    <Fact>
    Public Sub UsersAreAddedEditedAndDeletedWithTheirRights()
        NewDB()
        Dialog(Sub(d)
                   UserControlOn(d, "geheim1")
                   AddUser(d, "meier", "pass1")
                   AddUser(d, "schulz", "pass2")
                   ' The one-character name is refused with message010 and is not added.
                   AddUser(d, "x", "pass3")
                   Assert.Equal(ml.getML("message010"), LastMessage())
                   ' "MEIER" and "meier " both collide with "meier", so the duplicate check
                   ' ignores case and trailing spaces.
                   AddUser(d, "MEIER", "pass3")
                   Assert.Equal(ml.getML("message008"), LastMessage())
                   AddUser(d, "meier ", "pass3")
                   Assert.Equal(ml.getML("message008"), LastMessage())
                   ' "pass" has four characters and gets the same message009 as a short admin
                   ' password.
                   AddUser(d, "lehmann", "pass")
                   Assert.Equal(ml.getML("message009"), LastMessage())
                   ' Only the two valid users remain in the dialog's working copy, in the order
                   ' they were added.
                   Assert.Equal({"meier", "schulz"}, d.tmpEinstellungen.colBenutzer.Select(Function(b) b.benutzername))
                   ' Mono shows the check boxes of user and group nodes too; they carry no right.
                   UserNode(d, "meier").Checked = True
                   ' The group node is checked, yet the test later expects meier's rightEdit in
                   ' that group to stay False.
                   UserNode(d, "meier").Nodes("rightGroupPalett").Checked = True
                   UserNode(d, "meier").Nodes("rightGroupTauschpartner").Nodes("rightCreate").Checked = True
                   ' Double-clicking the node named "_1" is expected to leave no right at 0 in
                   ' schulz's right string. The later double-click on "_0" is expected to leave
                   ' none at 1.
                   DoubleClick(d, UserNode(d, "schulz").Nodes("_1"))
                   d.btnok.PerformClick()
               End Sub)
        ' User control is on, so the reconnect needs the admin login.
        Login("", "geheim1")
        Reloaded()
        Dim users As List(Of clsBenutzer) = BenutzerLoadAll()
        ' Index 0 is meier, so the test relies on BenutzerLoadAll returning users in the order
        ' they were created.
        Assert.Equal("pass1", users(0).kennwort)
        Assert.True(users(0).Rechtgruppe.rightGroupTauschpartner.rightCreate)
        Assert.False(users(0).Rechtgruppe.rightGroupPalett.rightEdit)
        Assert.DoesNotContain(",0", GenerateRightString(users(1)))

        Dialog(Sub(d)
                   Page(d, "_setupUser")
                   ' The edit button works on the selected node, so meier must be selected before
                   ' the edit form's handler runs.
                   d.tvBenutzer.SelectedNode = UserNode(d, "meier")
                   OnForm(Of frmBenutzerAdd)(Sub(a)
                                                 a.tbusername.Text = "meier2"
                                                 a.tbpassword.Text = "neu12"
                                                 a.btnok.PerformClick()
                                             End Sub)
                   d.btnedituser.PerformClick()
                   DoubleClick(d, UserNode(d, "schulz").Nodes("_0"))
                   ' The node is looked up under its new name, which checks that the tree shows
                   ' the rename before the delete.
                   d.tvBenutzer.SelectedNode = UserNode(d, "meier2")
                   d.btnkilluser.PerformClick()
                   d.btnok.PerformClick()
               End Sub)
        Login("", "geheim1")
        Reloaded()
        users = BenutzerLoadAll()
        Assert.Equal({"schulz"}, users.Select(Function(b) b.benutzername))
        Assert.DoesNotContain(",1", GenerateRightString(users(0)))
        ' The deletion is checked in the loaded users and also directly in the benutzer table.
        Assert.Equal({"schulz"}, Values("SELECT benutzername FROM benutzer"))
    End Sub

    <Fact>
    Public Sub NewUserEditedAndCancelledIsStillSaved()
        NewDB()
        Dialog(Sub(d)
                   UserControlOn(d, "geheim1")
                   AddUser(d, "meier", "pass1")
                   d.tvBenutzer.SelectedNode = UserNode(d, "meier")
                   ' The edit form is left through its exit button without changes. The new user
                   ' is still expected in the table right after OK.
                   OnForm(Of frmBenutzerAdd)(Sub(a) a.btnexit.PerformClick())
                   d.btnedituser.PerformClick()
                   d.btnok.PerformClick()
               End Sub)
        Assert.Equal({"meier"}, Values("SELECT benutzername FROM benutzer"))
    End Sub

    <Fact>
    Public Sub LoginRefusesWrongPasswordsAndChecksTheUsersRights()
        Dim m As frmMain = NewDB()
        Dim es As New clsEinstellungenDB
        es.Load()
        ' The settings are written directly through UpdateAll, without the dialog, so this test
        ' covers only login and rights.
        es.Benutzersteuerung = True
        es.Adminkennwort = "geheim1"
        es.DBPort = 9870
        Dim schulz As New clsBenutzer(0, "schulz", "pass2")
        ' Only schulz gets access to the database tools, which the settings menu is expected to
        ' require.
        schulz.Rechtgruppe.rightGroupDBTools.rightAccess = True
        es.colBenutzer.Add(New clsBenutzer(0, "meier", "pass1"))
        es.colBenutzer.Add(schulz)
        es.UpdateAll()

        ' The first password fails and the second succeeds. The messages recorded during this
        ' login must be exactly one message012.
        Login("meier", "falsch", "pass1")
        Reloaded()
        Assert.Equal({ml.getML("message012")}, Messages)
        Assert.Equal("meier", DBBenutzer.benutzername)
        Dim opened As Boolean = False
        ' The handler only records that the dialog opened. meier lacks the right, so the menu must
        ' show message013 for that group and right instead.
        OnForm(Of frmEinstellungenDB)(Sub(d) opened = True)
        m.MnudbsetupToolStripMenuItem1.PerformClick()
        Assert.False(opened)
        Assert.Equal(ml.getML("message013", ml.getML("rightGroupDBTools"), ml.getML("rightAccess")), LastMessage())

        Login("schulz", "pass2")
        ' Changing the user from the menu triggers the login that was queued just before.
        m.MnudbuserchangeToolStripMenuItem.PerformClick()
        Assert.Equal("schulz", DBBenutzer.benutzername)
        Dialog(Sub(d)
                   opened = True
                   Page(d, "_setupUser")
                   ' schulz may open the dialog, but as a non-admin sees the admin-only label
                   ' instead of the user panel.
                   Assert.True(d.lbl_adminonly.Visible)
                   Assert.False(d.SplitContainer4.Visible)
                   d.btnexit.PerformClick()
               End Sub)
        Assert.True(opened)

        ' The wrong password is tried first, and geheim1 then logs in as admin, which restores key
        ' 0.
        Login("", "pass2", "geheim1")
        m.MnudbuserchangeToolStripMenuItem.PerformClick()
        Assert.Equal(0, DBBenutzer.key)
    End Sub

    <Fact>
    Public Sub UserfieldsReachTheMainFilterAndTheirUserList()
        Dim m As frmMain = NewDB()
        Dialog(Sub(d)
                   Page(d, "_setupUserfields")
                   d.tb_userfield1.Text = "Kostenstelle"
                   d.cb_ActivateUserfield1.Checked = True
                   ' Filling from a user list enables the button that opens that list.
                   d.rb_fillfromuserlistUserfield_1.Checked = True
                   Assert.True(d.btnopenuserlistUserfield_1.Enabled)
                   d.ValidateChildren()
                   OnForm(Of frmUserlist)(Sub(u)
                                              u.btnadduserlistdata.PerformClick()
                                              ' Entries are typed in the order 200 and then 100.
                                              ' The main form's list is expected as 100 and then
                                              ' 200, so it comes back sorted.
                                              EditCell(u.grdUserlist, 0, "value", "KST 200")
                                              u.btnadduserlistdata.PerformClick()
                                              EditCell(u.grdUserlist, 1, "value", "KST 100")
                                              u.btnok.PerformClick()
                                          End Sub)
                   d.btnopenuserlistUserfield_1.PerformClick()
                   ' Switching to the second tab shows the controls of user field 2. DoEvents lets
                   ' the switch finish.
                   d.TabUserfields.SelectedIndex = 1
                   Application.DoEvents()
                   d.tb_userfield2.Text = "Fahrer"
                   d.cb_ActivateUserfield2.Checked = True
                   d.rb_autofillUserfield_2.Checked = True
                   d.rb_fillglobalUserfield_2.Checked = True
                   d.cb_fillfromselectionUserfield_2.Checked = True
                   d.ValidateChildren()
                   d.btnok.PerformClick()
               End Sub)
        Assert.Equal("Kostenstelle", m.lbluserfield1.Text)
        Assert.True(m.cb_userfield1.Visible)
        Assert.True(m.cb_userfield2.Visible)
        Assert.False(m.cb_userfield3.Visible)
        ' The items are checked only after the combo box gets focus and pending messages are
        ' processed. They are DataRowView rows whose "value" column holds the entry.
        m.cb_userfield1.Focus()
        Application.DoEvents()
        Assert.Equal({"KST 100", "KST 200"}, m.cb_userfield1.Items.Cast(Of DataRowView).Select(Function(r) r("value").ToString))

        Dim es As clsEinstellungenDB = Reloaded()
        Assert.Equal(clsEinstellungenDB.UserfieldFillTypes.Userlist, es.Userfield_FillType(1))
        ' Field 2 stores its name, its active flag, AutoFill, FillGlobal and fill-from-selection.
        Assert.Equal({"Fahrer", "True", "AutoFill", "FillGlobal", "True"},
                     {es.userfield_name(2), es.userfield_active(2).ToString, es.Userfield_FillType(2).ToString, es.Userfield_AutofillType(2).ToString, es.Userfield_FillFromSelection(2).ToString})
        Assert.False(es.userfield_active(3))
        ' An entry written and then removed from the same list is deleted again.
        Dim ul As New clsUserlist(1)
        ' changed = True marks the new entry for writing by WriteToDB.
        Dim added As New clsUserlistData With {.value = "KST 300", .changed = True}
        ul.AddData(added)
        Assert.True(ul.WriteToDB())
        ul.RemoveData(added)
        Assert.True(ul.WriteToDB())
        ' Only the two entries made in the dialog remain, so KST 300 was written and then deleted.
        Assert.Equal(2, New clsUserlist(1).Data.Count)
    End Sub

    <Fact>
    Public Sub BookingDialogFollowsTheUserfieldBookingsAndChainPages()
        Dim m As frmMain = NewDB()
        Dim lt As Integer = NewLT("Euro")
        Dim alpha As Integer = NewTP("Alpha"), beta As Integer = NewTP("Beta")
        NewTP("Gamma")
        Dialog(Sub(d)
                   Page(d, "_setupUserfields")
                   d.cb_ActivateUserfield1.Checked = True
                   d.rb_autofillUserfield_1.Checked = True
                   ' User field 1 is filled automatically from the partner's earlier bookings. The
                   ' combo in the booking dialog is expected to offer only the value stored on
                   ' that booking.
                   d.rb_fillfromtpUserfield_1.Checked = True
                   d.ValidateChildren()
                   Page(d, "_setupBuchung")
                   d.cb_withouttime.Checked = True
                   d.cb_allowmultilt.Checked = True
                   ' Checking the first double-check item makes a repeated document number raise
                   ' message033 and leave no booking in slot 1.
                   d.clb_doublecheck.SetItemChecked(0, True)
                   d.clb_doublecheck.SelectedIndex = 0
                   Page(d, "_setupChainTransaction")
                   ' Checking the third chain item is expected to put an image on the document
                   ' number label but not on the text label in a chain booking.
                   d.clb_chaintransaction.SetItemChecked(2, True)
                   d.clb_chaintransaction.SelectedIndex = 2
                   d.btnok.PerformClick()
               End Sub)
        Reloaded()
        NewBooking(alpha, beta, Now, lt, 1, 0)
        ' The document number and user field are written straight into the header table, so the
        ' booking dialog sees them as an existing booking.
        Database.DBSpecial.ExecuteNonQuery("UPDATE bewegungen_kopf SET belegnr = 'LS-1', userfield1 = 'KST 100'")
        m.RefreshAll()
        m.grdLadungstraeger.Rows(0).Selected = True
        NewBookingDialog(m, Sub(b)
                                Assert.True(b.cbuserfield1.Visible)
                                Assert.Equal({"KST 100"}, b.cbuserfield1.Items.Cast(Of DataRowView).Select(Function(r) r("value").ToString))
                                ' With bookings without time, the time picker is disabled.
                                Assert.False(b.dtpzeit.Enabled)
                                Assert.Equal(1, b.cbnewlt.Items.Count)
                                b.tbbelegnr.Text = "LS-1"
                                b.ValidateChildren()
                                Assert.Equal(ml.getML("message033"), LastMessage())
                                Assert.Null(b.buchung(1))
                            End Sub, 0, 1)
        ' Setting mainkey and ChainKey before the refresh makes the next dialog a chain booking,
        ' which the assertions recognise by a second booking in slot 1.
        Database.mainkey = alpha
        Database.ChainKey = beta
        m.RefreshAll()
        NewBookingDialog(m, Sub(b)
                                Assert.NotNull(b.buchung(1))
                                Assert.NotNull(b.lbl_belegnr.Image)
                                Assert.Null(b.lbl_text.Image)
                            End Sub, 2)
    End Sub

    <Fact>
    Public Sub AutoNumberNextNumberChangesOnlyAfterUnlocking()
        Dim m As frmMain = NewDB()
        NewTP("Alpha")
        NewTP("Beta")
        NewLT("Euro")
        Dialog(Sub(d)
                   Page(d, "_setupAutonum")
                   d.tb_nummask.Text = "LS-####"
                   ' The index is taken from the enum value, so the combo lists the fields in enum
                   ' order.
                   d.cb_numfield.SelectedIndex = clsEinstellungenDB.AutonumFields.belegnr
                   ' The next number starts locked. Text set while it is locked is not saved,
                   ' which is why 1 is read back instead of 5.
                   Assert.False(d.tb_nextnum.Enabled)
                   d.tb_nextnum.Text = "5"
                   d.btnok.PerformClick()
               End Sub)
        Dim es As clsEinstellungenDB = Reloaded()
        Assert.Equal("LS-####", es.AutonumberMask)
        Assert.Equal("belegnr", es.AutonumberField.ENUMName)
        Assert.Equal(1, es.AutonumberNextNum)
        Dialog(Sub(d)
                   Page(d, "_setupAutonum")
                   ' The combo's selection is the same object as the field in the dialog's working
                   ' settings, not an equal copy.
                   Assert.Same(d.tmpEinstellungen.AutonumberField, d.cb_numfield.SelectedItem)
                   ' Without a queued answer, the unlock shows message032 and the field stays
                   ' locked. The second click, with Yes queued, unlocks it.
                   d.btnunlocknextnum.PerformClick()
                   Assert.Equal(ml.getML("message032"), LastMessage())
                   Assert.False(d.tb_nextnum.Enabled)
                   Answers.Enqueue(DialogResult.Yes)
                   d.btnunlocknextnum.PerformClick()
                   Assert.True(d.tb_nextnum.Enabled)
                   d.tb_nextnum.Text = "7"
                   d.btnok.PerformClick()
               End Sub)
        Assert.Equal(7, Reloaded().AutonumberNextNum)
        m.RefreshAll()
        ' Each # in the mask stands for one digit, zero padded, so next number 7 with mask LS-####
        ' gives LS-0007.
        NewBookingDialog(m, Sub(b) Assert.Equal("LS-0007", b.tbbelegnr.Text), 0, 1)
        ' Opening the booking dialog used number 7, although the dialog was left through exit, and
        ' the stored next number became 8.
        Assert.Equal("8", Database.SystemGetString("AutonumNextNum"))
    End Sub

    <Fact>
    Public Sub TrashRestoresOrDeletesForGood()
        NewDB()
        Dim alt1 As Integer = NewTP("Alt1"), alt2 As Integer = NewTP("Alt2"), box As Integer = NewLT("Box")
        ' The last argument True only marks the records. After the dialog, the killed column reads
        ' 0 for a restored record and 1 for one left in the trash.
        Database.killRecord("tauschpartner", New List(Of Integer) From {alt1, alt2}, True)
        Database.killRecord("ladungstraeger", New List(Of Integer) From {box}, True)
        Dialog(Sub(d)
                   Page(d, "_setupTrash")
                   SelectRow(d.grdTrashTauschpartner, 0)
                   ' Restoring the first row, Alt1, leaves one partner in the trash.
                   d.btnunTrash.PerformClick()
                   Assert.Equal(1, d.grdTrashTauschpartner.Rows.Count)
                   SelectRow(d.grdTrashTauschpartner, 0)
                   ' Deleting for good asks first. With Yes queued, Alt2 is removed, and the final
                   ' query no longer finds it.
                   Answers.Enqueue(DialogResult.Yes)
                   d.btnTrashForever.PerformClick()
                   Assert.Equal(ml.getML("message020"), LastMessage())
                   d.tabTrash.SelectedIndex = 1
                   Application.DoEvents()
                   SelectRow(d.grdTrashLadungstraeger, 0)
                   ' No answer is queued here, so the question gets message021 and Box stays in
                   ' the trash.
                   d.btnTrashForever.PerformClick()
                   Assert.Equal(ml.getML("message021"), LastMessage())
                   d.btnok.PerformClick()
               End Sub)
        Reloaded()
        Assert.Equal({"Alt1:0"}, Values("SELECT kurzbez || ':' || killed FROM tauschpartner"))
        Assert.Equal({"Box:1"}, Values("SELECT kurzbez || ':' || killed FROM ladungstraeger"))
    End Sub

    <Fact>
    Public Sub GroupsAreAddedAssignedRenamedDeletedAndFilterTheMainLists()
        Dim m As frmMain = NewDB()
        Dim alpha As Integer = NewTP("Alpha"), beta As Integer = NewTP("Beta")
        NewTP("Gamma")
        Dim euro As Integer = NewLT("Euro")
        NewLT("Gitter")
        ' Adding a group starts editing a new row, and the typed name is committed with EndEdit.
        Dim AddGroup = Sub(d As frmEinstellungenDB, g As DataGridView, name As String)
                           d.btnaddgroup.PerformClick()
                           g.EditingControl.Text = name
                           g.EndEdit()
                       End Sub
        ' Moves count items into the selected group. Each move takes index 0 of the list of items
        ' outside the group, so the earliest remaining items are taken first.
        Dim Assign = Sub(d As frmEinstellungenDB, g As DataGridView, row As Integer, count As Integer)
                         SelectRow(g, row)
                         OnForm(Of frmGruppen)(Sub(f)
                                                   For i As Integer = 1 To count
                                                       f.lsbGroupOut.SelectedIndex = 0
                                                       f.btngroupin.PerformClick()
                                                   Next
                                                   f.btnok.PerformClick()
                                               End Sub)
                         d.btngrouping.PerformClick()
                     End Sub
        Dialog(Sub(d)
                   Page(d, "_setupGroups")
                   AddGroup(d, d.grdGroupTP, "Nord")
                   ' Nord receives the first two partners. Per the relation query, these are Alpha
                   ' and Beta.
                   Assign(d, d.grdGroupTP, 0, 2)
                   ' Adding a group keeps the members assigned before.
                   AddGroup(d, d.grdGroupTP, "Sued")
                   d.tabGroups.SelectedIndex = 1
                   Application.DoEvents()
                   AddGroup(d, d.grdGroupLT, "Paletten")
                   Assign(d, d.grdGroupLT, 0, 1)
                   d.btnok.PerformClick()
               End Sub)
        ' SQLite's || joins type and name, so one string compares both columns.
        Assert.Equal({"lt:Paletten", "tp:Nord", "tp:Sued"}, Values("SELECT type || ':' || name FROM groups ORDER BY type, name"))
        Assert.Equal({"lt:" & euro, "tp:" & alpha, "tp:" & beta}, Values("SELECT type || ':' || type_key FROM grouprelations ORDER BY type, type_key"))
        m.RefreshAll()
        m.cb_groupTP.SelectedIndex = m.cb_groupTP.FindStringExact("Nord")
        m.cb_groupLT.SelectedIndex = m.cb_groupLT.FindStringExact("Paletten")
        Application.DoEvents()
        ' With Nord and Paletten chosen, the main lists show only their two partners and one
        ' carrier.
        Assert.Equal(2, m.grdTauschpartner.Rows.Count)
        Assert.Equal(1, m.grdLadungstraeger.Rows.Count)
        ' Both filters are set back to index 0 before the next part.
        m.cb_groupTP.SelectedIndex = 0
        m.cb_groupLT.SelectedIndex = 0

        Reloaded()
        Dialog(Sub(d)
                   Page(d, "_setupGroups")
                   Assign(d, d.grdGroupTP, 1, 1)
                   SelectRow(d.grdGroupTP, 0)
                   ' The first delete, with no Yes queued, shows message043 and keeps both groups.
                   d.btnkillgroup.PerformClick()
                   Assert.Equal(ml.getML("message043"), LastMessage())
                   Assert.Equal(2, d.grdGroupTP.Rows.Count)
                   Answers.Enqueue(DialogResult.Yes)
                   d.btnkillgroup.PerformClick()
                   ' The members just given to the group behind it are kept.
                   Assert.Equal(1, d.grdGroupTP.Rows.Count)
                   ' The remaining group is renamed by editing its cell.
                   EditCell(d.grdGroupTP, 0, "name", "Sued-West")
                   AddGroup(d, d.grdGroupTP, "Leer")
                   SelectRow(d.grdGroupTP, 1)
                   Messages.Clear()
                   ' The new group has no members, so deleting it must not ask anything.
                   d.btnkillgroup.PerformClick()
                   Assert.Empty(Messages)
                   d.btnok.PerformClick()
               End Sub)
        Reloaded()
        Assert.Equal({"lt:Paletten", "tp:Sued-West"}, Values("SELECT type || ':' || name FROM groups ORDER BY type, name"))
        ' Nord's relations disappeared with it, and the member given to Sued was kept under its
        ' new name.
        Assert.Equal({"lt:" & euro, "tp:" & alpha}, Values("SELECT type || ':' || type_key FROM grouprelations ORDER BY type, type_key"))
    End Sub

    <Fact>
    Public Sub DocumentsPathIsSavedAndLeftoverFoldersAreCleanedUp()
        NewDB()
        Dim alpha As Integer = NewTP("Alpha")
        ' The "N" format gives 32 hex digits without hyphens, so each run uses its own folder
        ' under the temp path.
        Dim docs As String = Path.Combine(Path.GetTempPath, "pkt3docs_" & Guid.NewGuid.ToString("N"))
        ' Only the folder named after an existing partner key is expected to survive the cleanup.
        ' The unknown partner 77 and carrier 5 are expected to be removed.
        Directory.CreateDirectory(Path.Combine(docs, "tp", CStr(alpha)))
        Directory.CreateDirectory(Path.Combine(docs, "tp", "77"))
        Directory.CreateDirectory(Path.Combine(docs, "lt", "5"))
        Dialog(Sub(d)
                   Page(d, "_setupDocuments")
                   d.tb_docpath.Text = docs
                   d.btnok.PerformClick()
               End Sub)
        Assert.Equal(docs, Reloaded().DocPath)
        Dialog(Sub(d)
                   Page(d, "_setupDocuments")
                   d.btncleardocuments.PerformClick()
                   d.btnok.PerformClick()
               End Sub)
        Assert.Equal({CStr(alpha)}, Directory.GetDirectories(Path.Combine(docs, "tp")).Select(Function(p) Path.GetFileName(p)))
        Assert.Empty(Directory.GetDirectories(Path.Combine(docs, "lt")))
    End Sub

    <Fact>
    Public Sub CancelWithChangesAsksAndNoKeepsTheDialogOpen()
        NewDB()
        Database.SystemSet("DBPort", "9870")
        Dialog(Sub(d)
                   d.cb_saldocalc.Checked = True
                   ' Cancelling after a change asks message011. Without a queued answer, the
                   ' dialog stays open.
                   d.btnexit.PerformClick()
                   Assert.Equal(ml.getML("message011"), LastMessage())
                   Assert.True(d.Visible)
                   Answers.Enqueue(DialogResult.Yes)
                   d.btnexit.PerformClick()
                   Assert.False(d.Visible)
               End Sub)
        ' The change was discarded, so SaldoCalc was never stored and reads back as an empty
        ' string.
        Assert.Equal("", Database.SystemGetString("SaldoCalc"))
        Messages.Clear()
        ' Without changes, cancelling asks nothing.
        Dialog(Sub(d) d.btnexit.PerformClick())
        Assert.Empty(Messages)
    End Sub

    <Fact>
    Public Sub SettingsRoundTripThroughUpdateAllAndLoad()
        NewDB()
        Dim es As New clsEinstellungenDB
        es.Load()
        es.Benutzersteuerung = True
        es.Adminkennwort = "geheim1"
        es.BuchungOhneZeit = True
        es.BuchungAllowMultiLT = True
        es.SaldoCalc = True
        es.DBcheckIntervall = 45
        es.DBIP = "127.0.0.1"
        es.DBPort = 9871
        For i As Integer = 1 To 3
            es.userfield_name(i) = "Feld " & i
            es.userfield_active(i) = True
            ' i - 1 gives fields 1 to 3 the first three fill-type values in enum order.
            es.Userfield_FillType(i) = CType(i - 1, clsEinstellungenDB.UserfieldFillTypes)
            es.Userfield_AutofillType(i) = clsEinstellungenDB.UserfieldAutoFillTypes.FillGlobal
            es.Userfield_FillFromSelection(i) = (i = 2)
        Next
        es.AutonumberMask = "A-###"
        es.AutonumberField = es.colAutonumfields(clsEinstellungenDB.AutonumFields.userfield2)
        es.AutonumberEditable = True
        ' The next number is unlocked before it is set, matching the dialog, where a locked number
        ' was not saved.
        es.UnlockAutonumberNextNum()
        es.AutonumberNextNum = 12
        ' Index 1 of the double-check list reads back as "text", and index 0 of the chain list as
        ' "tdate".
        es.colTransactionInfosForDoublecheck(1).Checked = True
        es.colTransactionInfosForChainTransaction(0).Checked = True
        es.TPGruppen.Add("Nord")
        ' changed = True marks the new group for writing by UpdateAll.
        es.TPGruppen.Groupelements(0).changed = True
        es.DocPath = "/tmp/docs"
        es.UpdateAll()

        ' User control is being switched on, so the reconnect inside Reloaded needs the admin
        ' login.
        Login("", "geheim1")
        Dim r As clsEinstellungenDB = Reloaded()
        Assert.Equal({"True", "geheim1", "True", "True", "True", "45", "127.0.0.1", "9871", "A-###", "userfield2", "True", "12", "/tmp/docs"},
                     {r.Benutzersteuerung.ToString, r.Adminkennwort, r.BuchungOhneZeit.ToString, r.BuchungAllowMultiLT.ToString, r.SaldoCalc.ToString,
                      r.DBcheckIntervall.ToString, r.DBIP, r.DBPort.ToString, r.AutonumberMask, r.AutonumberField.ENUMName, r.AutonumberEditable.ToString,
                      r.AutonumberNextNum.ToString, r.DocPath})
        For i As Integer = 1 To 3
            Assert.Equal({"Feld " & i, "True", CType(i - 1, clsEinstellungenDB.UserfieldFillTypes).ToString, "FillGlobal", (i = 2).ToString},
                         {r.userfield_name(i), r.userfield_active(i).ToString, r.Userfield_FillType(i).ToString, r.Userfield_AutofillType(i).ToString, r.Userfield_FillFromSelection(i).ToString})
        Next
        Assert.Equal({"text"}, r.colTransactionInfosForDoublecheck.Where(Function(t) t.Checked).Select(Function(t) t.ENUMName))
        Assert.Equal({"tdate"}, r.colTransactionInfosForChainTransaction.Where(Function(t) t.Checked).Select(Function(t) t.ENUMName))
        Assert.Equal({"Nord"}, r.TPGruppen.Groupelements.Select(Function(g) g.name))
        Assert.Empty(r.LTGruppen.Groupelements)
    End Sub

    <Fact>
    Public Sub CheckRightPassesAUserWithTheRightAndRefusesOneWithout()
        NewDB()
        Dim u As New clsBenutzer(0, "meier", "pass1")
        u.Rechtgruppe.rightGroupTauschpartner.rightCreate = True
        Assert.True(u.Update())
        ' The current user is replaced by one loaded from the database by key, so CheckRight sees
        ' the stored rights.
        DBBenutzer = New clsBenutzer
        Assert.True(DBBenutzer.Load(u.key))
        Assert.True(CheckRight(rightGroups.rightGroupTauschpartner, rights.rightCreate, True))
        Dim text As String = ""
        ' With False, the refusal text is returned through the last argument and no message is
        ' shown.
        Assert.False(CheckRight(rightGroups.rightGroupTauschpartner, rights.rightKill, False, text))
        Assert.Equal(ml.getML("message013", ml.getML("rightGroupTauschpartner"), ml.getML("rightKill")), text)
        Assert.Empty(Messages)
        ' With True, the refusal is shown as a message.
        Assert.False(CheckRight(rightGroups.rightGroupPalett, rights.rightEdit, True))
        Assert.Equal(ml.getML("message013", ml.getML("rightGroupPalett"), ml.getML("rightEdit")), LastMessage())
        ' A user built with the admin name passes a right that meier lacked.
        DBBenutzer = New clsBenutzer(0, ml.getML("adminusername"))
        Assert.True(CheckRight(rightGroups.rightGroupPalett, rights.rightEdit, True))
    End Sub
End Class

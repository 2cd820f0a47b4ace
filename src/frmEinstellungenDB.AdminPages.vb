' Admin pages of the database settings form, working on the in-memory settings object
' tmpEinstellungen and setting its Changed flag whenever user data is edited. The trash grids list
' records of two tables whose killed flag is 1; their buttons restore or permanently delete the
' keys selected on the active tab and then refill both grids. The rights tree is rebuilt from each
' user's Rechtgruppe object by reflection, and check box changes are written back through
' CallByName, with NoCheckEvent holding back that write-back while the tree is being rebuilt. The
' remaining handlers manage users and their locked exchange partner, reset stored grid layouts,
' check the port, fill the autonumber list and store the fill type of the three user fields.
Partial Public Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    Private Sub btn_exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnexit.Click
        ' Cleared before closing, so code that reads CloseWithOk treats this close as not
        ' confirmed.
        Me.CloseWithOk = False
        Me.Close()
    End Sub

    Private Sub tbDBIntervall_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDBIntervall.ValueChanged
        ' Keeps the label in step with the track bar, so the chosen interval is shown as a number.
        lblDBIntervallInfo.Text = tbDBIntervall.Value.ToString
    End Sub

    Private Sub tabSetup_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSetup.SelectedIndexChanged
        ' Runs on every switch to this tab, so the mobile user grid is reloaded with empty filter
        ' arguments each time.
        If tabSetup.SelectedTab.Name = "_setupMobile" Then
            Me.grdMobileUser_Fill("", "")
        End If
    End Sub

    ' ADMINBEREICH 

#Region "Admin - Papierkorb"

    ''' <summary>
    ''' Both grids are unbound first, so when no database is open they stay empty instead of showing
    ''' stale rows.
    ''' </summary>
    Private Sub grdTrash_Fill()
        Me.grdTrashLadungstraeger.DataSource = Nothing
        Me.grdTrashTauschpartner.DataSource = Nothing

        If IsNothing(Database) Then Return

        With Me.grdTrashLadungstraeger
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = True
            .RowHeadersVisible = True
            .RowHeadersWidth = 35
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing


            Dim sql As String = ""
            sql = "SELECT key, kurzbez, bez1, bez2 FROM ladungstraeger WHERE killed = 1"
            ' The key column stays in the result even though it gets no header text, because the
            ' restore and delete buttons read the selected keys from it.
            Me.grdTrashLadungstraeger.DataSource = Database.DBSpecial.getDataSet(sql, False).Tables("table")

            ' The lookups by name need kurzbez, bez1 and bez2 to be in the query; renaming a
            ' column in the SELECT breaks these lines.
            .Columns(.Columns("kurzbez").Index).HeaderText = ml.getML("grdLTColumnKurzbez")
            .Columns(.Columns("bez1").Index).HeaderText = ml.getML("grdLTColumnBez1")
            .Columns(.Columns("bez2").Index).HeaderText = ml.getML("grdLTColumnBez2")
        End With

        With Me.grdTrashTauschpartner
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = True
            .RowHeadersVisible = True
            .RowHeadersWidth = 35
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing


            Dim sql As String = ""
            sql = "SELECT key, kurzbez, bez1, bez2 FROM tauschpartner WHERE killed = 1"
            Me.grdTrashTauschpartner.DataSource = Database.DBSpecial.getDataSet(sql, False).Tables("table")

            .Columns(.Columns("kurzbez").Index).HeaderText = ml.getML("grdTPColumnKurzbez")
            .Columns(.Columns("bez1").Index).HeaderText = ml.getML("grdTPColumnBez1")
            .Columns(.Columns("bez2").Index).HeaderText = ml.getML("grdTPColumnBez2")
        End With

        ' Runs after both grids are bound, because it acts on the columns that binding creates.
        grd_SetColumnState(Me.grdTrashTauschpartner)
        grd_SetColumnState(Me.grdTrashLadungstraeger)
    End Sub
    Private Sub btnunTrash_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnunTrash.Click
        Dim TargetGrid As New DataGridView

        ' Tab index 0 is the exchange partner grid and any other index is the load carrier grid;
        ' the same choice picks the table name below.
        Dim SelectedKeys_TP As List(Of Integer) = GetSelectedKeys(IIf(tabTrash.SelectedIndex = 0, Me.grdTrashTauschpartner, Me.grdTrashLadungstraeger), "key")
        If SelectedKeys_TP.Count = 0 Then Return

        Dim TPName As String = IIf(tabTrash.SelectedIndex = 0, "tauschpartner", "ladungstraeger")

        ' Distinct passes each key once even if GetSelectedKeys yields a key more than once.
        ' Refilling afterwards re-runs the killed = 1 queries, so the grids show whatever the call
        ' left flagged.
        Database.killRecord(TPName, SelectedKeys_TP.Distinct.ToList, False)

        grdTrash_Fill()
    End Sub

    Private Sub btnTrashForever_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTrashForever.Click
        Dim TargetGrid As New DataGridView

        Dim SelectedKeys_TP As List(Of Integer) = GetSelectedKeys(IIf(tabTrash.SelectedIndex = 0, Me.grdTrashTauschpartner, Me.grdTrashLadungstraeger), "key")
        If SelectedKeys_TP.Count = 0 Then Return

        ' Each table has its own confirmation text and its own delete routine; answering No leaves
        ' the records untouched and skips the cleanup and refill.
        If tabTrash.SelectedIndex = 0 Then
            If MessageBox.Show(ml.getML("message020"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
            Me.Cursor = Cursors.WaitCursor
            Database.killTauschpartner(SelectedKeys_TP.Distinct.ToList)
            Me.Cursor = Cursors.Arrow
        Else
            If MessageBox.Show(ml.getML("message021"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Return
            Me.Cursor = Cursors.WaitCursor
            Database.killLadungstraeger(SelectedKeys_TP.Distinct.ToList)
            Me.Cursor = Cursors.Arrow
        End If

        ' Runs after either permanent delete, before the grids are refilled.
        clsGrouprelationBase.cleanGarbageInDB()
        grdTrash_Fill()
    End Sub
#End Region
#Region "grdTrash Datagridview Events"
    Private Sub grdTrashLadungstraeger_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdTrashLadungstraeger.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' e.X and e.Y are relative to the clicked header cell, so the column's display
            ' rectangle origin is added to get grid coordinates. For example, a column starting at
            ' X 120 clicked 15 pixels in opens the menu at X 135.
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub
    Private Sub grdTrashTauschpartner_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdTrashTauschpartner.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub
#End Region
#Region "Admin - Benutzerrechte"


    Private Sub btn_adduser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnadduser.Click
        ' A key of 0 marks a user not yet stored in the database.
        frmBenutzerAdd.Benutzer = New clsBenutzer(0, "", "", Nothing, "", "", "", "", "")
        frmBenutzerAdd.ShowDialog()
        ' Setting the default form instance to Nothing disposes it, so the next use starts with a
        ' fresh form instead of the last user's data.
        frmBenutzerAdd = Nothing
    End Sub

    Private Sub btn_btnedituser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnedituser.Click
        Dim selectedBenutzer As clsBenutzer = GetSelectedUser()
        If IsNothing(selectedBenutzer) Then Return
        ' Changes only the key of the entry in the list, so the dialog sees key -1 for an unsaved
        ' user being edited and key 0 only for a new one from the add button.
        If selectedBenutzer.key = 0 Then selectedBenutzer.key = -1
        ' The dialog works on a copy of the fields, not on the list entry itself.
        frmBenutzerAdd.Benutzer = New clsBenutzer(0, "", "", Nothing, "", "", "", "", "")
        frmBenutzerAdd.Benutzer.benutzername = selectedBenutzer.benutzername
        frmBenutzerAdd.Benutzer.kennwort = selectedBenutzer.kennwort
        frmBenutzerAdd.Benutzer.key = selectedBenutzer.key
        frmBenutzerAdd.Benutzer.Vorname = selectedBenutzer.Vorname
        frmBenutzerAdd.Benutzer.Nachname = selectedBenutzer.Nachname
        frmBenutzerAdd.Benutzer.Tel = selectedBenutzer.Tel
        frmBenutzerAdd.Benutzer.Fax = selectedBenutzer.Fax
        frmBenutzerAdd.Benutzer.Email = selectedBenutzer.Email
        frmBenutzerAdd.ShowDialog()
        ' Only OK turns -1 back into 0; after Cancel an unsaved user would otherwise be updated as
        ' key -1 and never inserted.
        If selectedBenutzer.key = -1 Then selectedBenutzer.key = 0
        frmBenutzerAdd = Nothing
    End Sub

    Private Sub btn_btnkilluser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnkilluser.Click
        Dim selectedBenutzer As clsBenutzer = GetSelectedUser()
        If IsNothing(selectedBenutzer) Then Return

        ' Users that are already stored (key not 0) are kept in colKilledBenutzer so their removal
        ' can be applied to the database; unsaved users are just dropped from the list.
        If selectedBenutzer.key <> 0 Then tmpEinstellungen.colKilledBenutzer.Add(selectedBenutzer)
        tmpEinstellungen.colBenutzer.Remove(selectedBenutzer)

        ' Rebuilt with no user expanded, since the removed user's nodes must disappear.
        FillUserTreeView("")
        tmpEinstellungen.Changed = True
    End Sub


    Private Function GetSelectedUser() As clsBenutzer
        GetSelectedUser = Nothing
        If IsNothing(tvBenutzer.SelectedNode) Then Return Nothing
        ' Only user nodes have numeric names (the user key), so selecting a group, right or
        ' "_1"/"_0" node yields Nothing.
        If Not IsNumeric(tvBenutzer.SelectedNode.Name) Then Return Nothing

        For Each tmpBenutzer In tmpEinstellungen.colBenutzer
            ' Matches by name, not by key, because several unsaved users can share key 0; the
            ' first user with that name wins.
            If tmpBenutzer.benutzername = tvBenutzer.SelectedNode.Text Then
                Return tmpBenutzer
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Turning user control on locks and masks the admin password box and enables the user tree and
    ''' add button. The buttons that need a selection are enabled only when a user node is selected.
    ''' </summary>
    Private Sub switch_usercontrols(ByVal usercontrol_state As Boolean)
        'Table für Enabled und UseSystemPasswordChar !
        Me.tbadminpassword.Enabled = IIf(usercontrol_state, False, True)
        Me.tbadminpassword.UseSystemPasswordChar = IIf(usercontrol_state, True, False)

        Me.btnadduser.Enabled = IIf(usercontrol_state, True, False)
        Me.tvBenutzer.Enabled = IIf(usercontrol_state, True, False)

        If usercontrol_state = False Then
            Me.btnkilluser.Enabled = False
            Me.btnedituser.Enabled = False
            Me.gb_lockedtp.Enabled = False
        Else
            Dim selectedBenutzer As clsBenutzer = GetSelectedUser()
            Me.btnedituser.Enabled = Not IsNothing(selectedBenutzer)
            Me.btnkilluser.Enabled = Not IsNothing(selectedBenutzer)
            Me.gb_lockedtp.Enabled = Not IsNothing(selectedBenutzer)
        End If
    End Sub
    Private Sub Check_Adminkennwort()
        If cb_usercontrol.Checked = True Then
            ' A password shorter than 5 characters refuses the switch: the box is unticked again
            ' before the controls are updated. A valid password is shown back in message028.
            If tmpEinstellungen.Adminkennwort.Length < 5 Then
                MessageBox.Show(ml.getML("message009"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
                cb_usercontrol.Checked = False
            Else
                MessageBox.Show(ml.getML("message028", tmpEinstellungen.Adminkennwort), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        ' Runs in every case, so the controls always follow the final state of the check box.
        switch_usercontrols(cb_usercontrol.Checked)
    End Sub
    Private Sub cb_usercontrol_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles cb_usercontrol.MouseUp
        Check_Adminkennwort()
    End Sub

    Private Sub cb_usercontrol_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cb_usercontrol.KeyUp
        Check_Adminkennwort()
    End Sub

    Private Sub btnSelectLockedTP_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectLockedTP.Click
        Dim selectedUser As clsBenutzer = GetSelectedUser()

        If IsNothing(selectedUser) Then Return

        Dim TPGruppen As New clsGruppeWithGroups(Elementtypes.tp)
        frmTPchange.FormTitle = ml.getML("frmSelectLockedTP")
        frmTPchange.TPKey_forbidden_1 = 0
        frmTPchange.TPKey_forbidden_2 = 0
        frmTPchange.TPGruppen = TPGruppen
        frmTPchange.ShowDialog(Me)

        ' Only OK changes the user; on Cancel the locked partner stays as it was.
        If frmTPchange.DialogResult = DialogResult.OK Then
            'TauschpartnerEinladen
            Dim tp As New clsTauschpartner
            ' The partner is loaded by the key the dialog returns, so the user keeps a full
            ' object, not just its key.
            tp.Load(frmTPchange.TPKey)
            selectedUser.LockedTP = tp
            Me.ShowLockedTP()

            tmpEinstellungen.Changed = True
        End If
        frmTPchange = Nothing
    End Sub

    Private Sub btneraselockedtp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btneraselockedtp.Click
        Dim selectedUser As clsBenutzer = GetSelectedUser()

        If IsNothing(selectedUser) Then Return

        Dim tErase As New clsTauschpartner
        ' A new empty clsTauschpartner is assigned instead of Nothing, so ShowLockedTP still shows
        ' that object's kurzbez and bez1.
        selectedUser.LockedTP = tErase
        Me.ShowLockedTP()
        tmpEinstellungen.Changed = True
    End Sub
    Public Sub ShowLockedTP()
        ' Cleared first, so a missing user or partner leaves the label empty instead of showing
        ' the previous user's partner.
        Me.lbllockedtp.Text = ""
        Dim selectedUser As clsBenutzer = GetSelectedUser()
        If IsNothing(selectedUser) Then Return
        If IsNothing(selectedUser.LockedTP) Then Return
        Me.lbllockedtp.Text = selectedUser.LockedTP.kurzbez & vbNewLine & selectedUser.LockedTP.bez1

    End Sub
    Public Sub TreeNode_SetStateImageIndex(ByVal node As TreeNode, ByVal index As Integer)
        Dim tvi As New TVITEM()
        tvi.hItem = node.Handle
        ' Mask 8 is TVIF_STATE, so TVM_SETITEM changes only the state bits named by stateMask. The
        ' state image index sits in bits 12 to 15, and index 0 removes the node's check box.
        tvi.mask = 8
        tvi.stateMask = TVIS_STATEIMAGEMASK
        tvi.state = index << 12
        SendMessage(node.TreeView.Handle, TVM_SETITEM, IntPtr.Zero, tvi)
    End Sub
    Public Sub FillUserTreeView(Optional ByVal UserToExpand As String = "")
        ' Setting Checked on the right nodes below raises AfterCheck; this flag stops those events
        ' from writing back into the users' rights while the tree is being built.
        NoCheckEvent = True
        Me.tvBenutzer.Nodes.Clear()
        Me.tvBenutzer.CheckBoxes = True
        Me.tvBenutzer.Sort()

        For Each tmpBenutzer In tmpEinstellungen.colBenutzer
            Dim User As TreeNode
            ' The node name is the user key, which GetSelectedUser and tvBenutzer_AfterCheck rely
            ' on.
            User = Me.tvBenutzer.Nodes.Add(tmpBenutzer.key, tmpBenutzer.benutzername)
            TreeNode_SetStateImageIndex(User, 0)

            ' The names "_1" and "_0" are what the double-click handler looks for to check or
            ' uncheck all rights of this user.
            Dim Allow As TreeNode = User.Nodes.Add("_1", " " & ml.getML("rights_allowall"))
            Allow.NodeFont = New System.Drawing.Font(tvBenutzer.Font, Drawing.FontStyle.Bold)
            TreeNode_SetStateImageIndex(Allow, 0)

            Dim Forbid As TreeNode = User.Nodes.Add("_0", " " & ml.getML("rights_forbidall"))
            Forbid.NodeFont = New System.Drawing.Font(tvBenutzer.Font, Drawing.FontStyle.Bold)
            TreeNode_SetStateImageIndex(Forbid, 0)

            Dim tmpNode As TreeNode
            ' Each property of Rechtgruppe becomes a group node named after the property. Each
            ' property of that group's value becomes a right node whose check box shows the
            ' current value, so both node names must stay equal to the property names for the
            ' write-back.
            For Each Propertie As System.Reflection.PropertyInfo In tmpBenutzer.Rechtgruppe.GetType.GetProperties
                Dim propname As String = Propertie.Name
                tmpNode = User.Nodes.Add(propname, ml.getML(propname))
                TreeNode_SetStateImageIndex(tmpNode, 0)

                For Each RightsAttribute As System.Reflection.PropertyInfo In CallByName(tmpBenutzer.Rechtgruppe, propname, CallType.Get).GetType.GetProperties
                    Dim Rightname As String = ""
                    Rightname = RightsAttribute.Name
                    Dim RightNode As TreeNode = tmpNode.Nodes.Add(Rightname, ml.getML(Rightname))
                    RightNode.Checked = IIf(CallByName(CallByName(tmpBenutzer.Rechtgruppe, propname, CallType.Get), Rightname, CallType.Get), True, False)
                Next

                ' Only the groups of the named user are expanded; the default empty name expands
                ' nothing.
                If tmpBenutzer.benutzername = UserToExpand Then
                    tmpNode.Expand()
                End If
            Next

            If tmpBenutzer.benutzername = UserToExpand Then
                User.Expand()
            End If
        Next
        NoCheckEvent = False
    End Sub

    Private Sub tvBenutzer_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBenutzer.AfterCheck
        If NoCheckEvent = True Then Return
        ' Only right nodes (level 2) carry a right. Mono shows the check boxes of the other nodes
        ' too, since it ignores TVM_SETITEM.
        If e.Node.Level <> 2 Then Return

        For Each tmpBenutzer In tmpEinstellungen.colBenutzer
            ' The user node's name and text are both compared, because unsaved users can share key
            ' 0. Parent.Name is the group property and e.Node.Name the right property that gets
            ' set.
            If tmpBenutzer.key = e.Node.Parent.Parent.Name And tmpBenutzer.benutzername = e.Node.Parent.Parent.Text Then
                CallByName(CallByName(tmpBenutzer.Rechtgruppe, e.Node.Parent.Name, CallType.Get), e.Node.Name, CallType.Set, e.Node.Checked)
            End If
        Next
        tmpEinstellungen.Changed = True
    End Sub

    Private Sub tvBenutzer_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvBenutzer.AfterSelect
        Me.switch_usercontrols(cb_usercontrol.Checked)
        Me.ShowLockedTP()
    End Sub

    Private Sub tvBenutzer_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvBenutzer.NodeMouseDoubleClick
        'Showanal hiding of children, by double click on main category
        If e.Node.Name = "_1" Then 'Checks All
            ' e.Node.Parent is the user node, so every right of that user is set. Each change
            ' raises AfterCheck, which writes it into the user's rights.
            CheckAllChildNodes(e.Node.Parent, True)
        ElseIf e.Node.Name = "_0" Then 'unChecks All
            CheckAllChildNodes(e.Node.Parent, False)
        End If

        ' If the node is expanded at this point all its descendants are expanded too; otherwise it
        ' is collapsed.
        If e.Node.IsExpanded Then
            e.Node.ExpandAll()
        Else
            e.Node.Collapse()
        End If

    End Sub

    Private Sub tvBenutzer_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvBenutzer.Enter
        'Remove the Color of the Selected Node when the Focus to TreeView1 
        For Each ln As TreeNode In tvBenutzer.Nodes
            ln.BackColor = Color.Empty
        Next
    End Sub

    Private Sub tvBenutzer_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvBenutzer.Leave
        For Each ln As TreeNode In tvBenutzer.Nodes
            If ln.IsSelected Then 'Color the Selected Node
                ln.BackColor = Color.LightBlue
            Else 'Remove the Color of the Unselected Nodes
                ln.BackColor = Color.Empty
            End If
        Next
    End Sub
    Private Sub CheckAllChildNodes(ByVal treeNode As TreeNode, ByVal nodeChecked As Boolean)
        For Each tmpNode As TreeNode In treeNode.Nodes
            ' Only names starting with "right" but not "rightGroup" are changed, so group nodes
            ' and the "_1"/"_0" nodes keep their check state while the recursion still walks below
            ' them.
            If tmpNode.Name.StartsWith("right") And Not tmpNode.Name.StartsWith("rightGroup") Then
                tmpNode.Checked = nodeChecked
            End If
            If tmpNode.Nodes.Count > 0 Then
                Me.CheckAllChildNodes(tmpNode, nodeChecked)
            End If
        Next
    End Sub
#End Region
#Region "Admin - AutoNum"
    Private Sub btn_resetgrids_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnresetgrids.Click
        ' Deletes the system entries whose keys start with "grd" and end with "benutzerkey_" and
        ' the current user's key, for example 'grd%benutzerkey_7' for key 7. The main form is then
        ' refreshed.
        Database.DBSpecial.ExecuteNonQuery("DELETE FROM system WHERE key LIKE 'grd%benutzerkey_" & DBBenutzer.key & "'", -1, False, False)
        frmMain.RefreshAll(0, 0, Nothing, 0)
        MessageBox.Show(ml.getML("message031"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Sub tb_DBPort_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_DBPort.KeyPress
        ' The key is swallowed whenever IsInputNumber returns True.
        e.Handled = IsInputNumber(e.KeyChar)
    End Sub
    Private Sub tb_DBPort_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tb_DBPort.Validating
        Dim tmpPortInt As Integer
        If IsNumeric(tb_DBPort.Text) Then
            ' The value is clamped to 0..65536 before the range checks. "70000" becomes 65536 and
            ' is written back as "65535"; "abc", "0" or a negative value give 0 and are replaced
            ' by 9870.
            tmpPortInt = CInt(Math.Max(Math.Min(CDbl(tb_DBPort.Text), 65536), 0))
        Else
            tmpPortInt = 0
        End If
        If tmpPortInt < 1 Then tb_DBPort.Text = 9870
        If tmpPortInt > 65535 Then tb_DBPort.Text = "65535"
    End Sub
    Public Sub Fill_cb_numfield()
        cb_numfield.Items.Clear()
        For Each tmpAutonumberfield As clsTransactionInfo In tmpEinstellungen.colAutonumfields
            cb_numfield.Items.Add(tmpAutonumberfield)
        Next
        ' The entry whose ENUMName equals the stored autonumber field is selected, and the last
        ' match wins; with no match nothing is selected, since clearing the items also cleared the
        ' selection.
        For i As Integer = 0 To cb_numfield.Items.Count - 1
            If cb_numfield.Items(i).ENUMName = tmpEinstellungen.AutonumberField.ENUMName Then cb_numfield.SelectedItem = cb_numfield.Items(i)
        Next
    End Sub

    Private Sub btnnunlocknextnum_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnunlocknextnum.Click
        ' Button2 makes No the default answer. After Yes the button is hidden and the next number
        ' box stays editable until the form is reopened.
        If MessageBox.Show(ml.getML("message032"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
            btnunlocknextnum.Visible = False
            tb_nextnum.Enabled = True
            tmpEinstellungen.UnlockAutonumberNextNum()
        End If
    End Sub
#End Region

#Region "Nutzerdefinierbares Feld"

    Private Sub cb_ActivateUserfield1_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_ActivateUserfield1.CheckStateChanged
        ' CheckState Unchecked is 0, so both Checked and Indeterminate enable the field's
        ' controls.
        SwitchUserfieldControls(1, cb_ActivateUserfield1.CheckState <> False)
    End Sub

    Private Sub cb_ActivateUserfield2_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_ActivateUserfield2.CheckedChanged
        SwitchUserfieldControls(2, cb_ActivateUserfield2.CheckState <> False)
    End Sub

    Private Sub cb_ActivateUserfield3_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_ActivateUserfield3.CheckedChanged
        SwitchUserfieldControls(3, cb_ActivateUserfield3.CheckState <> False)
    End Sub

    Private Sub rb_noautofillUserfield_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_noautofillUserfield_1.Validating
        ' Validating fires on every radio button of the group as focus leaves it; only the checked
        ' one writes, so the stored fill type of field 1 ends up as the selected option.
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(1) = clsEinstellungenDB.UserfieldFillTypes.NoAutoFill
    End Sub

    Private Sub rb_autofillUserfield_1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_autofillUserfield_1.Validating
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(1) = clsEinstellungenDB.UserfieldFillTypes.AutoFill
    End Sub
    Private Sub rb_fillfromuserlistUserfield_1_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_fillfromuserlistUserfield_1.Validating
        ' The index of tmpEinstellungen is the user field number (1 to 3) whose fill type is
        ' stored.
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(1) = clsEinstellungenDB.UserfieldFillTypes.Userlist
    End Sub

    Private Sub rb_noautofillUserfield_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_noautofillUserfield_2.Validating
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(2) = clsEinstellungenDB.UserfieldFillTypes.NoAutoFill
    End Sub

    Private Sub rb_autofillUserfield_2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_autofillUserfield_2.Validating
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(2) = clsEinstellungenDB.UserfieldFillTypes.AutoFill
    End Sub

    Private Sub rb_fillfromuserlistUserfield_2_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles rb_fillfromuserlistUserfield_2.Validating
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(2) = clsEinstellungenDB.UserfieldFillTypes.Userlist
    End Sub

    Private Sub rb_noautofillUserfield_3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_noautofillUserfield_3.Validating
        ' Field 3 has a handler only for the no-autofill option in this region.
        If DirectCast(sender, RadioButton).Checked Then tmpEinstellungen(3) = clsEinstellungenDB.UserfieldFillTypes.NoAutoFill
    End Sub

#End Region

End Class

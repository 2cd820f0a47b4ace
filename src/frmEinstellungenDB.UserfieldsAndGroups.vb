' Handles the user-field, group, document-path and mobile-connection parts of the settings form,
' writing choices into tmpEinstellungen. Each user field has its own tab page in TabUserfields, at
' index field number minus one; radio-button handlers store the chosen fill type, and
' SwitchSubControls enables controls by matching their Tag text against the field's radio buttons
' and activation checkbox. The two group grids are bound through BindingSource fields to TPGruppen
' and LTGruppen. Each row's Tag holds that group's relations, loaded only when first needed.
' GroupTags and ResetGroupBindings carry those Tags across a rebinding. CellClick and CellEndEdit
' share OldGroupValue to tell whether a name really changed.
Imports System.ComponentModel

Partial Public Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validating runs when focus leaves the button. The value is written only if this button is
    ''' the checked one, so the stored fill type follows whichever radio button was checked when
    ''' focus left it.
    ''' </summary>
    Private Sub rb_autofillUserfield_3_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_autofillUserfield_3.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_FillType(3) = clsEinstellungenDB.UserfieldFillTypes.AutoFill
        End If
    End Sub

    Private Sub rb_fillfromuserlistUserfield_3_Validating(sender As Object, e As EventArgs) Handles rb_fillfromuserlistUserfield_3.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_FillType(3) = clsEinstellungenDB.UserfieldFillTypes.Userlist
        End If
    End Sub

    ''' <summary>
    ''' The FillFromTP and FillGlobal buttons form one pair per user field. The index passed to
    ''' Userfield_AutofillType is the user-field number, from 1 to 3.
    ''' </summary>
    Private Sub rb_fillfromtpUserfield_1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillfromtpUserfield_1.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(1) = clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP
        End If
    End Sub

    Private Sub rb_fillglobalUserfield_1_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillglobalUserfield_1.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(1) = clsEinstellungenDB.UserfieldAutoFillTypes.FillGlobal
        End If

    End Sub

    Private Sub rb_fillfromtpUserfield_2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillfromtpUserfield_2.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(2) = clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP
        End If
    End Sub

    Private Sub rb_fillglobalUserfield_2_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillglobalUserfield_2.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(2) = clsEinstellungenDB.UserfieldAutoFillTypes.FillGlobal
        End If
    End Sub

    Private Sub rb_fillfromtpUserfield_3_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillfromtpUserfield_3.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(3) = clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP
        End If
    End Sub

    Private Sub rb_fillglobalUserfield_3_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles rb_fillglobalUserfield_3.Validating
        If CType(sender, RadioButton).Checked Then
            tmpEinstellungen.Userfield_AutofillType(3) = clsEinstellungenDB.UserfieldAutoFillTypes.FillGlobal
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both the button being checked and the one being unchecked, so
    ''' SwitchSubControls can run twice per switch. It reads all state again on each call, so both
    ''' runs give the same result.
    ''' </summary>
    Private Sub rb_autofillUserfield_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_autofillUserfield_1.CheckedChanged
        SwitchSubControls(1)
    End Sub

    Private Sub rb_autofillUserfield_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_autofillUserfield_2.CheckedChanged
        SwitchSubControls(2)
    End Sub

    Private Sub rb_autofillUserfield_3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_autofillUserfield_3.CheckedChanged
        SwitchSubControls(3)
    End Sub

    Private Sub rb_fillfromuserlistUserfield_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_fillfromuserlistUserfield_1.CheckedChanged
        SwitchSubControls(1)
    End Sub

    Private Sub rb_fillfromuserlistUserfield_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_fillfromuserlistUserfield_2.CheckedChanged
        SwitchSubControls(2)
    End Sub

    Private Sub rb_fillfromuserlistUserfield_3_CheckedChanged(sender As Object, e As EventArgs) Handles rb_fillfromuserlistUserfield_3.CheckedChanged
        SwitchSubControls(3)
    End Sub

    Private Sub btnopenuserlistUserfield_1_Click(sender As Object, e As EventArgs) Handles btnopenuserlistUserfield_1.Click
        OpenUserlist(1)
    End Sub

    Private Sub btnopenuserlistUserfield_2_Click(sender As Object, e As EventArgs) Handles btnopenuserlistUserfield_2.Click
        OpenUserlist(2)
    End Sub

    Private Sub btnopenuserlistUserfield_3_Click(sender As Object, e As EventArgs) Handles btnopenuserlistUserfield_3.Click
        OpenUserlist(3)
    End Sub

    ''' <summary>
    ''' The field number is set on frmUserlist before the modal ShowDialog, so the dialog has it
    ''' from the start. The reference is cleared once the dialog closes.
    ''' </summary>
    Private Sub OpenUserlist(ByVal UserfieldNo As Integer)
        frmUserlist.UserfieldNo = UserfieldNo
        frmUserlist.ShowDialog(Me)
        frmUserlist = Nothing
    End Sub

    ''' <summary>
    ''' A control is handled only if its Tag contains "ControlUserfield" plus the number. That text
    ''' is also found inside the sub-control tags, so sub-controls reach the inner check. They are
    ''' not set to ControlEnabled; SwitchSubControls works them out again from the checkbox and
    ''' radio buttons. The activation checkbox must therefore already be in its new state when this
    ''' runs.
    ''' </summary>
    Private Sub SwitchUserfieldControls(ByVal UserfieldNo As Integer, ByVal ControlEnabled As Boolean)
        For Each obj As Control In Me.TabUserfields.TabPages(UserfieldNo - 1).Controls
            If Not IsNothing(obj.Tag) Then
                If obj.Tag.ToString.Contains("ControlUserfield" & UserfieldNo) Then
                    If obj.Tag.ToString.Contains("AutoFillSubControlUserfield" & UserfieldNo) Or _
                        obj.Tag.ToString.Contains("FillFromUserlistSubControlUserfield" & UserfieldNo) Then

                        SwitchSubControls(UserfieldNo)
                    Else
                        obj.Enabled = ControlEnabled
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Works out which sub-controls of one field are enabled from three direct children of its tab
    ''' page, looked up by name. Controls(key) searches only direct children, so a missing or nested
    ''' control yields Nothing, and reading .Checked then throws.
    ''' </summary>
    Private Sub SwitchSubControls(ByVal UserfieldNo As Integer)
        Dim SinglePage As TabPage
        Dim AutoFillEnabled As Boolean
        Dim FillFromUserlistEnabled As Boolean
        Dim UserfieldEnabled As Boolean

        SinglePage = Me.TabUserfields.TabPages(UserfieldNo - 1)

        If CType(SinglePage.Controls("rb_autofillUserfield_" & UserfieldNo), RadioButton).Checked Then
            AutoFillEnabled = True
        Else
            AutoFillEnabled = False
        End If

        If CType(SinglePage.Controls("rb_fillfromuserlistUserfield_" & UserfieldNo), RadioButton).Checked Then
            FillFromUserlistEnabled = True
        Else
            FillFromUserlistEnabled = False
        End If

        UserfieldEnabled = CType(SinglePage.Controls("cb_ActivateUserfield" & UserfieldNo), CheckBox).Checked

        ' A deactivated field disables both sub-control groups, whatever radio button is checked.
        If Not UserfieldEnabled Then
            AutoFillEnabled = False
            FillFromUserlistEnabled = False
        End If

        ' Example: field 2 is active and its autofill button is checked. Controls tagged
        ' "AutoFillSubControlUserfield2" are enabled and those tagged
        ' "FillFromUserlistSubControlUserfield2" are disabled. A control whose tag holds both
        ' texts gets the second assignment, the user-list state.
        For Each obj As Control In SinglePage.Controls
            If Not IsNothing(obj.Tag) Then
                If obj.Tag.ToString.Contains("AutoFillSubControlUserfield" & UserfieldNo) Then
                    obj.Enabled = AutoFillEnabled
                End If

                If obj.Tag.ToString.Contains("FillFromUserlistSubControlUserfield" & UserfieldNo) Then
                    obj.Enabled = FillFromUserlistEnabled
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' This method has no Handles clause, so it runs only if attached with AddHandler. It finds the
    ''' selected item in the collection with IndexOf; an item not in the collection gives -1 and the
    ''' indexer throws. CBool of a CheckState is False only for Unchecked, so Indeterminate counts
    ''' as checked.
    ''' </summary>
    Private Sub clb_doublecheck_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indx As Integer

        indx = tmpEinstellungen.colTransactionInfosForDoublecheck.IndexOf(clb_doublecheck.SelectedItem)
        tmpEinstellungen.colTransactionInfosForDoublecheck(indx).Checked = CBool(clb_doublecheck.GetItemCheckState(clb_doublecheck.SelectedIndex))
    End Sub

    Private Sub clb_chaintransaction_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim indx As Integer

        indx = tmpEinstellungen.colTransactionInfosForChainTransaction.IndexOf(clb_chaintransaction.SelectedItem)
        tmpEinstellungen.colTransactionInfosForChainTransaction(indx).Checked = CBool(clb_chaintransaction.GetItemCheckState(clb_chaintransaction.SelectedIndex))
    End Sub

    ''' <summary>
    ''' Both data sources are cleared first, so with no Database the grids stay empty.
    ''' EditProgrammatically means cells open for editing only through the BeginEdit calls in
    ''' CellClick and btnaddgroup. Looking up the "name" column requires the group elements to
    ''' expose a property of that name.
    ''' </summary>
    Private Sub grdGroups_Fill()
        grdGroupTP.DataSource = Nothing
        grdGroupLT.DataSource = Nothing

        If IsNothing(Database) Then Exit Sub

        With grdGroupLT
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .RowHeadersVisible = True
            .RowHeadersWidth = 35
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            ' A new BindingSource is made on each fill and kept in a field, because
            ' ResetGroupBindings later refreshes the grid through it.
            LTbindingSource = New BindingSource
            LTbindingSource.DataSource = tmpEinstellungen.LTGruppen.Groupelements
            .DataSource = LTbindingSource
            .Columns.Item(.Columns.Item("name").Index).HeaderText = ml.getML("grdGroupnameLTColumnName")
        End With

        With grdGroupTP
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .RowHeadersVisible = True
            .RowHeadersWidth = 35
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing

            TPbindingSource = New BindingSource
            TPbindingSource.DataSource = tmpEinstellungen.TPGruppen.Groupelements
            .DataSource = TPbindingSource
            .Columns.Item(.Columns.Item("name").Index).HeaderText = ml.getML("grdGroupnameTPColumnName")
        End With

        ' Column state is applied only after both grids are bound, because binding generates the
        ' columns.
        Call grd_SetColumnState(grdGroupLT)
        Call grd_SetColumnState(grdGroupTP)

    End Sub

    ''' <summary>
    ''' Any tab other than "_tauschpartnergroup" adds to the LT groups. The new element is taken to
    ''' be the last row once rebound, so its name cell is selected and opened for editing. With
    ''' OldGroupValue set to "", CellEndEdit marks the row changed as soon as any non-empty name is
    ''' typed.
    ''' </summary>
    Private Sub btnaddgroup_Click(sender As Object, e As EventArgs) Handles btnaddgroup.Click
        Dim gridToRefresh As New DataGridView

        If Not (CheckRight(rightGroups.rightGroupGruppen, rights.rightCreate, True, "")) Then Exit Sub

        ' Only the grid being extended is rebound, so only its row Tags are saved beforehand and
        ' put back afterward.
        If tabGroups.SelectedTab.Name = "_tauschpartnergroup" Then
            tmpEinstellungen.TPGruppen.Add("", 0)
            ResetGroupBindings(TPbindingSource, grdGroupTP, GroupTags(grdGroupTP))
            gridToRefresh = grdGroupTP
        Else
            tmpEinstellungen.LTGruppen.Add("", 0)
            ResetGroupBindings(LTbindingSource, grdGroupLT, GroupTags(grdGroupLT))
            gridToRefresh = grdGroupLT
        End If

        gridToRefresh.CurrentCell = gridToRefresh.Item(gridToRefresh.Columns("name").Index, gridToRefresh.Rows.Count - 1)
        gridToRefresh.BeginEdit(True)
        OldGroupValue = ""
    End Sub

    ''' <summary>
    ''' The event gives mouse coordinates relative to the cell. Adding the column's display
    ''' rectangle turns them into grid coordinates: a column starting at X 120 clicked at e.X 15
    ''' opens the menu at 135. sender is an Object, so these calls are late-bound.
    ''' </summary>
    Private Sub grdGroupTP_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdGroupTP.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub

    Private Sub grdGroupLT_ColumnHeaderMouseClick(sender As Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdGroupLT.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub

    ''' <summary>
    ''' A RowIndex or ColumnIndex of -1 means a header was clicked, so nothing happens. Only the
    ''' column bound to "name" is edited. Its value before the edit goes into OldGroupValue, which
    ''' both grids share; this works because only one cell can be in edit mode at a time.
    ''' </summary>
    Private Sub grdGroupTP_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGroupTP.CellClick
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        If Not (CheckRight(rightGroups.rightGroupGruppen, rights.rightEdit, False, "")) Then Exit Sub
        If Not (grdGroupTP.Columns(e.ColumnIndex).DataPropertyName = "name") Then Exit Sub

        grdGroupTP.BeginEdit(True)

        If IsNothing(grdGroupTP.Item(e.ColumnIndex, e.RowIndex).Value) Then
            OldGroupValue = ""
        Else
            OldGroupValue = grdGroupTP.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If
    End Sub


    ''' <summary>
    ''' Example: renaming "A" to "B" sets DataChanged on the collection and the element's changed
    ''' flag, while retyping "A" sets nothing. e.RowIndex is used directly as the Groupelements
    ''' index, so grid row order must match the list order.
    ''' </summary>
    Private Sub grdGroupTP_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGroupTP.CellEndEdit
        If IsNothing(grdGroupTP.Item(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Not grdGroupTP.Item(e.ColumnIndex, e.RowIndex).Value.ToString = OldGroupValue Then
            tmpEinstellungen.TPGruppen.DataChanged = True
            tmpEinstellungen.TPGruppen.Groupelements(e.RowIndex).changed = True
        End If
    End Sub

    Private Sub grdGroupLT_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGroupLT.CellClick
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        If Not (CheckRight(rightGroups.rightGroupGruppen, rights.rightEdit, False, "")) Then Exit Sub
        If Not (grdGroupLT.Columns(e.ColumnIndex).DataPropertyName = "name") Then Exit Sub

        grdGroupLT.BeginEdit(True)

        If IsNothing(grdGroupLT.Item(e.ColumnIndex, e.RowIndex).Value) Then
            OldGroupValue = ""
        Else
            OldGroupValue = grdGroupLT.Item(e.ColumnIndex, e.RowIndex).Value.ToString
        End If
    End Sub

    Private Sub grdGroupLT_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdGroupLT.CellEndEdit
        If IsNothing(grdGroupLT.Item(e.ColumnIndex, e.RowIndex).Value) Then Exit Sub

        If Not grdGroupLT.Item(e.ColumnIndex, e.RowIndex).Value.ToString = OldGroupValue Then
            tmpEinstellungen.LTGruppen.DataChanged = True
            tmpEinstellungen.LTGruppen.Groupelements(e.RowIndex).changed = True
        End If
    End Sub

    ''' <summary>
    ''' TargetTag is ByRef. Callers pass the property SelectedRows(0).Tag, so VB writes the new
    ''' object back into that property after the call. An existing Tag, which may hold unsaved
    ''' edits, is kept; relations are loaded only for a row that has none yet.
    ''' </summary>
    Private Sub InsertGrouprelationIntoGridTag(ByRef TargetTag As Object, ByVal Type As Elementtypes, ByVal GroupKey As Integer)
        Dim tmp As clsGrouprelationsForElements

        If IsNothing(TargetTag) Then
            tmp = New clsGrouprelationsForElements
            tmp.LoadElements(Type, GroupKey)
            TargetTag = tmp
            tmp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' MultiSelect is off, so the first selected row is the only one. SelectedRows(0) throws on an
    ''' empty selection, so callers check the count first. For any other tab name both ByRef values
    ''' stay unchanged.
    ''' </summary>
    Private Sub GetGridSpecificStuff(ByRef RowIndex As Integer, ByRef eType As Elementtypes)
        Select Case tabGroups.SelectedTab.Name
            Case "_tauschpartnergroup"
                RowIndex = grdGroupTP.SelectedRows(0).Index
                eType = Elementtypes.tp
            Case "_palettgroup"
                RowIndex = grdGroupLT.SelectedRows(0).Index
                eType = Elementtypes.lt
        End Select
    End Sub

    ''' <summary>
    ''' Returns the group collection for the active tab, matched by the same tab names as
    ''' GetGridSpecificDataGrid, so the grid and the collection belong together. Any other tab
    ''' returns Nothing.
    ''' </summary>
    Private Function GetGridSpecificGroup() As clsGruppeWithGroups
        Select Case tabGroups.SelectedTab.Name
            Case "_tauschpartnergroup"
                GetGridSpecificGroup = tmpEinstellungen.TPGruppen
            Case "_palettgroup"
                GetGridSpecificGroup = tmpEinstellungen.LTGruppen
            Case Else
                GetGridSpecificGroup = Nothing
        End Select
    End Function

    ''' <summary>
    ''' The row Tags (the edited relations) by group. ResetBindings rebuilds the rows and drops
    ''' their Tags, so they are read before a group is removed and put back after the reset.
    ''' </summary>
    Private Function GroupTags(ByVal DataGrid As DataGridView) As Dictionary(Of Object, Object)
        Dim Tags As New Dictionary(Of Object, Object)
        For Each datarow As DataGridViewRow In DataGrid.Rows
            ' The key is the bound element object itself, so a Tag finds its row again even when
            ' other rows are removed or shifted. A removed element's Tag is simply never matched
            ' again.
            If Not IsNothing(datarow.Tag) Then Tags(datarow.DataBoundItem) = datarow.Tag
        Next
        Return Tags
    End Function

    Private Sub ResetGroupBindings(ByVal Source As BindingSource, ByVal DataGrid As DataGridView, ByVal Tags As Dictionary(Of Object, Object))
        ' False tells the BindingSource that only the list contents changed, not the schema. The
        ' grid rebuilds its rows, and the saved Tags are then put back by bound item.
        Source.ResetBindings(False)
        For Each datarow As DataGridViewRow In DataGrid.Rows
            If Tags.ContainsKey(datarow.DataBoundItem) Then datarow.Tag = Tags(datarow.DataBoundItem)
        Next
    End Sub

    ''' <summary>
    ''' Returns True if at least one row's relations were written. Rows without a Tag, or whose keys
    ''' did not change, are skipped. Tag members are reached by late binding.
    ''' </summary>
    Private Function SaveGruppenzuordnungen(ByVal DataGrid As DataGridView) As Boolean
        SaveGruppenzuordnungen = False

        For Each datarow As DataGridViewRow In DataGrid.Rows
            If Not IsNothing(datarow.Tag) Then
                If datarow.Tag.colInKeyHasChanged = True Then
                    ' A relation set loaded while its group's key was 0 takes the bound element's
                    ' current key before it is written.
                    If datarow.Tag.GroupKey = 0 Then
                        datarow.Tag.groupkey = datarow.DataBoundItem.key.ToString
                    End If

                    datarow.Tag.writetodb()
                    SaveGruppenzuordnungen = True
                End If
            End If
        Next
    End Function

    Private Function GetGridSpecificDataGrid() As DataGridView
        Select Case tabGroups.SelectedTab.Name
            Case "_tauschpartnergroup"
                GetGridSpecificDataGrid = grdGroupTP
            Case "_palettgroup"
                GetGridSpecificDataGrid = grdGroupLT
            Case Else
                GetGridSpecificDataGrid = Nothing
        End Select
    End Function

    ''' <summary>
    ''' The dialog gets a clone of the row's relations, so Cancel leaves the Tag untouched. On OK
    ''' the Tag is replaced by another clone, so the row does not share the dialog's object.
    ''' tmpEinstellungen.Changed is set only when the key collection really changed.
    ''' </summary>
    Private Sub btngrouping_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btngrouping.Click
        Dim group As clsGruppeWithGroups
        Dim RowIndex As Integer
        Dim eType As Elementtypes
        Dim datagrid As DataGridView

        If Not (CheckRight(rightGroups.rightGroupGruppenelemente, rights.rightAccess, True, "")) Then Exit Sub

        group = GetGridSpecificGroup()
        datagrid = GetGridSpecificDataGrid()

        If datagrid.SelectedRows.Count = 0 Then Exit Sub

        Call GetGridSpecificStuff(RowIndex, eType)
        ' The selected row's index is also used as the index into Groupelements to find the group
        ' key.
        Call InsertGrouprelationIntoGridTag(datagrid.SelectedRows(0).Tag, eType, group.Groupelements(RowIndex).Key)

        frmGruppen.InfoText = group.Groupelements(RowIndex).name
        frmGruppen.INGroups = datagrid.SelectedRows(0).Tag.clone

        If frmGruppen.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            If frmGruppen.INGroups.colInKeyHasChanged = True Then
                tmpEinstellungen.Changed = True
            End If

            datagrid.SelectedRows(0).Tag = frmGruppen.INGroups.Clone
        End If

        frmGruppen = Nothing
        datagrid = Nothing
        group = Nothing
    End Sub

    ''' <summary>
    ''' Relations are loaded first so the member count can be checked. A group with members is
    ''' removed only after a Yes, which also clears its keys; a No changes nothing. Tags of both
    ''' grids are saved before removal and put back after both are rebound, and the removed group's
    ''' Tag is dropped because its element is no longer bound.
    ''' </summary>
    Private Sub btnkillgroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnkillgroup.Click
        Dim group As clsGruppeBase
        Dim RowIndex As Integer
        Dim eType As Elementtypes
        Dim datagrid As DataGridView

        If Not (CheckRight(rightGroups.rightGroupGruppen, rights.rightKill, True, "")) Then Exit Sub

        group = GetGridSpecificGroup()
        datagrid = GetGridSpecificDataGrid()

        If datagrid.SelectedRows.Count = 0 Then Exit Sub

        Call GetGridSpecificStuff(RowIndex, eType)
        Call InsertGrouprelationIntoGridTag(datagrid.SelectedRows(0).Tag, eType, group.Groupelements(RowIndex).Key)
        Dim TPTags As Dictionary(Of Object, Object) = GroupTags(grdGroupTP), LTTags As Dictionary(Of Object, Object) = GroupTags(grdGroupLT)

        If datagrid.SelectedRows(0).Tag.colInKey.count > 0 Then
            If MessageBox.Show(ml.getML("message043"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Yes Then
                datagrid.SelectedRows(0).Tag.removeallkeys()
                group.RemoveData(group.Groupelements(RowIndex))
            End If
        Else
            group.RemoveData(group.Groupelements(RowIndex))
        End If

        ResetGroupBindings(LTbindingSource, grdGroupLT, LTTags)
        ResetGroupBindings(TPbindingSource, grdGroupTP, TPTags)

        datagrid = Nothing
        group = Nothing
    End Sub

    Private Sub btnselectdocpath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnselectdocpath.Click
        Dim docpath As String

        docpath = ""

        ' tb_docpath changes only when SelectedPath is non-empty.
        FolderBrowserDialog1.ShowDialog()

        If Not FolderBrowserDialog1.SelectedPath = "" Then
            docpath = FolderBrowserDialog1.SelectedPath
            tb_docpath.Text = docpath
        End If
    End Sub

    Private Sub btncleardocuments_Click(sender As Object, e As EventArgs) Handles btncleardocuments.Click
        ' cleanDocuments runs on the UI thread. The wait cursor and disabled button hold until it
        ' returns, so the button cannot be clicked again meanwhile.
        Cursor = Cursors.WaitCursor
        btncleardocuments.Enabled = False
        Database.cleanDocuments()
        btncleardocuments.Enabled = True
        Cursor = Cursors.Arrow
    End Sub

    Private Sub btnaddmobile_Click(sender As Object, e As EventArgs) Handles btnaddmobile.Click
        Dim conncetion As clsMobileconnection

        'Check, ob User angegeben wurde
        If IsNothing(cb_mobileuser.SelectedItem) Then
            MessageBox.Show(ml.getML("message061"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' IIf evaluates both branches and returns Object. When the max-date checkbox is off, the
        ' connection gets a fixed fallback date instead of the picker's date.
        conncetion = New clsMobileconnection(cb_mobileuser.SelectedItem,
                                             tb_mobiletag.Text,
                                             IIf(cb_mobilemaxdate.Checked, dtpmobilemaxdate.Value.Date, DateSerial(9870, 12, 31)))

        'Eindeutigkeit des Tokens sicher stellen
        Do
            ' GenerateToken is called again until CountTokenInDB reports no row with that token,
            ' so the token is unique at the time of the check.
            conncetion.GenerateToken()
        Loop While conncetion.CountTokenInDB > 0

        ' The form is reset only after a successful save: the tag field and max-date checkbox are
        ' cleared, the user list is refilled and the barcode for the new connection is shown. A
        ' failed save leaves the entries in place.
        If conncetion.Save() Then
            tb_mobiletag.Text = "" 'So wird sichergestellt, dass nicht mit einem falschen Tag gearbeitet wird
            cb_mobilemaxdate.Checked = False
            Fill_cb_mobileuser()
            ShowMobileBarcode(conncetion)
        End If
    End Sub
End Class

' Handles the main form's menus, context menus, buttons and timers, and refreshes its three grids
' and status bar. A grid's context menu is given the clicked DataGridView in its Tag. The later
' menu handlers read that Tag to pick the table, the edit routine or the saved layout key.
' tmrDBcheck runs the periodic connection check and switches itself off while it works. It also
' arms the one-shot tmrDBstatusbar, which refreshes the status bar once. RefreshAll reloads the
' Ladungstraeger, Tauschpartner and Konto grids in that order, keeping or restoring each grid's
' selection and current row through RestoreGridSelection-style key lists.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Menu"

    Private Sub MnuautosortToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MnuautosortToolStripMenuItem.Click
        ' When extended functions are not available, only an info message is shown; otherwise the
        ' dialog opens only if a database is loaded, and without one nothing happens.
        If Not ExtendedFunctionsAvaliable() Then
            MessageBox.Show(ml.getML("message060"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If Not IsNothing(Database) Then
            Dim autosortform As New frmAutoSort

            autosortform.ShowDialog(Me)

        End If
    End Sub

    Private Sub MnumobileimportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MnumobileimportToolStripMenuItem.Click

        ' Stops here when the mobile-import right check fails, before any timer state is touched.
        If CheckRight(rightGroups.rightGroupMobileImport, rights.rightAccess, True) = False Then Exit Sub

        Dim count As Long = 0

        ' The connection-check timer is switched off around the import so its tick handler does
        ' not run its checks and refreshes at the same time; it is switched back on whatever the
        ' result.
        tmrDBcheck.Enabled = False
        Dim imported As Boolean = mdlMobile.ImportMobileBuchungen(count)
        tmrDBcheck.Enabled = True

        ' On failure the user may open the mobile log file; on success the pending mobile count
        ' and the status bar are refreshed so they reflect the import.
        If Not imported Then

            If MessageBox.Show(ml.getML("message063", count), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Error) = Windows.Forms.DialogResult.Yes Then

                OpenMobilLogFile()

            End If

        Else

            MessageBox.Show(ml.getML("message062", count), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

            Database.RefreshCountMobileBuchungen()

            RefreshStatusBar()

        End If

    End Sub


    Private Sub mnusavegridstate_Click(sender As System.Object, e As System.EventArgs) Handles mnusavegridstate.Click

        With Database

            ' Stores the layout under the grid name plus the user key, so each user has a separate
            ' layout per grid; for grid grdKonto and user key 5 the key is
            ' "grdKonto|benutzerkey_5".
            .SystemSet(cmnu_grid.Tag.name & "|benutzerkey_" & DBBenutzer.key, Allgemein.grd_GetColumnState(cmnu_grid.Tag))

        End With

    End Sub

    Private Sub mnuresetgridstate_Click(sender As System.Object, e As System.EventArgs) Handles mnuresetgridstate.Click

        ' The grid that the context menu was opened for was put into cmnu_grid.Tag.
        Dim grd As DataGridView = cmnu_grid.Tag

        With Database.DBSpecial

            ' Removes this user's stored layout row; the name is lower-cased and single quotes are
            ' doubled for the SQL literal, so grdKonto and user key 5 give
            ' 'grdkonto|benutzerkey_5'.
            .ExecuteNonQuery("DELETE FROM system WHERE key = '" & grd.Name.ToLower.Replace("'", "''") & "|benutzerkey_" & DBBenutzer.key & "'")

        End With

        ' Runs after the delete, so the column state is applied without this user's stored row
        ' present.
        Allgemein.grd_SetColumnState(grd)

    End Sub

    ''' <summary>
    ''' Index -1 marks a header cell, so clicks on row or column headers open no menu.
    ''' </summary>
    Private Sub cmnu_grid2_Open(sender As System.Object, e As System.Windows.Forms.DataGridViewCellMouseEventArgs)

        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub

        ' e.X and e.Y are relative to the cell; adding the cell's display origin gives grid
        ' coordinates. For example, a column starting at X=120 and e.X=15 gives 135. The same sums
        ' position the menu below.
        Dim hti As DataGridView.HitTestInfo = sender.HitTest(sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetRowDisplayRectangle(e.RowIndex, True).Y + e.Y)

        ' The menu appears only when the clicked row is already selected; a click on an unselected
        ' row does nothing.
        If sender.Rows(hti.RowIndex).Selected = True Then

            Dim ctr As DataGridView = sender

            ' Later handlers (unlock, documents, edit) read the grid from this Tag.
            cmnu_grid2.Tag = ctr

            ' Documents, edit and chain-add act on one record, so they are disabled when more than
            ' one row is selected.
            If ctr.SelectedRows.Count > 1 Then

                cmnu_grid2.Items("mnudocuments").Enabled = False
                cmnu_grid2.Items("mnuedit").Enabled = False
                cmnu_grid2.Items("mnuchainadd").Enabled = False

            Else

                cmnu_grid2.Items("mnudocuments").Enabled = True
                cmnu_grid2.Items("mnuedit").Enabled = True
                cmnu_grid2.Items("mnuchainadd").Enabled = True

            End If

            ' Chain-erase is enabled only while a chain key is set, and chain-add only when
            ' GetSelectableChainTP returns a nonzero value.
            cmnu_grid2.Items("mnuchainerase").Enabled = IIf(Database.ChainKey <> 0, True, False)
            cmnu_grid2.Items("mnuchainadd").Enabled = IIf(GetSelectableChainTP() <> 0, True, False)

            ' Grids are matched by Name: chain items are shown only for the Tauschpartner grid,
            ' and validate items only for the Konto grid.
            cmnu_grid2.Items("mnuchainadd").Visible = IIf(ctr.Name = grdTauschpartner.Name, True, False)
            cmnu_grid2.Items("mnuchainerase").Visible = IIf(ctr.Name = grdTauschpartner.Name, True, False)

            cmnu_grid2.Items("mnuvalidateadd").Visible = IIf(ctr.Name = grdKonto.Name, True, False)
            cmnu_grid2.Items("mnuvalidateremove").Visible = IIf(ctr.Name = grdKonto.Name, True, False)

            If ctr.Name = grdKonto.Name Then
                ' Validate-add is disabled when IsValidatedBewegungInSelection reports True for
                ' the current selection.
                cmnu_grid2.Items("mnuvalidateadd").Enabled = Not IsValidatedBewegungInSelection()
            End If

            cmnu_grid2.Show(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetRowDisplayRectangle(e.RowIndex, True).Y + e.Y)

        End If

    End Sub



    Private Sub mnuunlock_Click(sender As System.Object, e As System.EventArgs) Handles mnuunlock.Click

        ' Unlocking requires access to the DB-locking right group.
        If CheckRight(rightGroups.rightGroupDBlocking, rights.rightAccess, True) = False Then Exit Sub

        Dim grd As Object = cmnu_grid2.Tag

        Dim table As String = ""
        Dim key As String = ""

        ' Maps the grid to the table and key column whose record locks are released.
        Select Case grd.name
            Case "grdKonto"
                table = "bewegungen_kopf"
                key = "kopf_key"
            Case "grdLadungstraeger"
                table = "ladungstraeger"
                key = "key"
            Case "grdTauschpartner"
                table = "tauschpartner"
                key = "key"
        End Select

        ' Distinct drops repeated keys. For example, two selected Konto rows with kopf_key 7 pass
        ' 7 only once. The False argument is passed to LockRecord for these keys.
        Database.LockRecord(table, GetSelectedKeys(grd, key).Distinct.ToList, False)

        ' Re-checks the database change state right away instead of waiting for the next DB check
        ' tick.
        Database.CheckDBchangeState(True)

    End Sub

    Private Sub mnudocuments_Click(sender As System.Object, e As System.EventArgs) Handles mnudocuments.Click

        Dim grd As Object = cmnu_grid2.Tag

        OpenDokumentablage(grd)

    End Sub
    Private Sub mnuedit_Click(sender As System.Object, e As System.EventArgs) Handles mnuedit.Click

        Dim grd As Object = cmnu_grid2.Tag

        ' Sends the edit to the routine matching the grid from the context menu Tag; other grid
        ' names do nothing.
        Select Case grd.name
            Case "grdKonto"
                Buchung_Edit()
            Case "grdLadungstraeger"
                Ladungstraeger_Edit()
            Case "grdTauschpartner"
                Tauschpartner_Edit()
        End Select

    End Sub


    Private Sub mnuvalidateadd_Click(sender As System.Object, e As System.EventArgs) Handles mnuvalidateadd.Click

        ValidateAdd()

    End Sub
    Private Sub mnuvalidateremove_Click(sender As System.Object, e As System.EventArgs) Handles mnuvalidateremove.Click

        ValidateRemove()

    End Sub


    Private Sub MnuchainaddToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuchainadd.Click

        ' Same action as Shift+click on the transact button; the menu item for erasing maps to
        ' Ctrl+click.
        SetChainTP(True)

    End Sub
    Private Sub MnuchaineraseToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles mnuchainerase.Click

        SetChainTP(False)

    End Sub

    Private Sub mnuMain_MenuActivate(sender As System.Object, e As System.EventArgs) Handles mnuMain.MenuActivate

        ' Re-evaluates enablement of every submenu each time the main menu is activated, so items
        ' follow whether a database is currently open.
        For Each item As ToolStripMenuItem In mnuMain.Items

            If item.HasDropDownItems Then

                SwitchMenuItemByTag(item.DropDownItems)

            End If

        Next

    End Sub

    Private Sub SwitchMenuItemByTag(ByVal MenuItems As ToolStripItemCollection)
        ' Walks the items recursively; entries that are not ToolStripMenuItem, such as separators,
        ' are skipped.
        For Each item As Object In MenuItems
            If TypeOf item Is ToolStripMenuItem Then
                With CType(item, ToolStripMenuItem)

                    If IsNothing(.Tag) = False Then

                        ' Substring test: a Tag containing "NeedDB" enables the item only with an
                        ' open database, "NeedNoDB" only without one, and any other or missing Tag
                        ' enables it.
                        If .Tag.ToString.Contains("NeedDB") Then

                            .Enabled = Not IsNothing(Database)

                        ElseIf .Tag.ToString.Contains("NeedNoDB") Then

                            .Enabled = IsNothing(Database)

                        Else

                            .Enabled = True

                        End If

                    Else

                        .Enabled = True

                    End If

                    ' Recurses so nested submenus follow the same Tag rules.
                    If .HasDropDownItems Then
                        SwitchMenuItemByTag(.DropDownItems)
                    End If

                End With
            End If
        Next
    End Sub

#End Region


#Region "MainTP"

    Private Sub btnmakemain_Click(sender As System.Object, e As System.EventArgs) Handles btnmakemain.Click

        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        If IsNothing(grdTauschpartner.CurrentRow) = False Then

            With grdTauschpartner.CurrentRow

                ' Takes the key cell of the current Tauschpartner row as the new main key; without
                ' a current row nothing changes.
                Database.mainkey = CType(.Cells(grdTauschpartner.Columns("key").Index).Value, Integer)

                HandleMainTPControls()

            End With

            ' Passing the main key as TPCurrentKey makes the Tauschpartner grid put its current
            ' row on that partner after reloading.
            RefreshAll(Database.mainkey)

        End If

    End Sub

    Private Sub btnmakestandardmain_Click(sender As System.Object, e As System.EventArgs) Handles btnmakestandardmain.Click

        If Not IsNothing(Database) Then
            ' If no standard main is set (standardmainkey 0), RefreshAll receives 0 and keeps the
            ' previous Tauschpartner selection instead of jumping to a key.
            Database.mainkey = Database.standardmainkey

            HandleMainTPControls()

            RefreshAll(Database.mainkey)
        End If

    End Sub


    Private Sub btneraseKontofilter_Click(sender As System.Object, e As System.EventArgs) Handles btneraseKontofilter.Click

        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ResetFilterFelder()

    End Sub

#End Region


#Region "Tauschpartner"

    Private Sub btnTauschpartnerNew_Click(sender As System.Object, e As System.EventArgs) Handles btnTauschpartnerNew.Click

        Tauschpartner_New()

    End Sub
    Private Sub btnTauschpartnerEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnTauschpartnerEdit.Click

        Tauschpartner_Edit()

    End Sub

#End Region


#Region "Ladungsträger"

    Private Sub btnLadungstraegerNew_Click(sender As System.Object, e As System.EventArgs) Handles btnLadungstraegerNew.Click

        Ladungstraeger_New()

    End Sub

    Private Sub btnLadungstraegerEdit_Click(sender As System.Object, e As System.EventArgs) Handles btnLadungstraegerEdit.Click

        Ladungstraeger_Edit()

    End Sub

#End Region


#Region "Buchungen"

    Private Sub btnBuchung_Click(sender As System.Object, e As System.EventArgs) Handles btntransact.Click

        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Shift is tested before Ctrl, so Shift+Ctrl adds to the chain; only a plain click creates
        ' a new Buchung.
        If My.Computer.Keyboard.ShiftKeyDown Then
            SetChainTP(True)
            Exit Sub
        End If

        If My.Computer.Keyboard.CtrlKeyDown Then
            SetChainTP(False)
            Exit Sub
        End If

        Buchung_New()

    End Sub

#End Region


#Region "Timer"


    Private Sub tmrLicenseText_Tick(sender As System.Object, e As System.EventArgs) Handles tmrLicenseText.Tick

        ' Invalidating ss_register raises its Paint handler, which moves the multi-line licence
        ' text by one pixel per paint.
        ss_register.Invalidate()
        BlinkMobileBuchung()

    End Sub


    Private Sub tmrDBcheck_Tick(sender As System.Object, e As System.EventArgs) Handles tmrDBcheck.Tick

        ' Stays True when no database is loaded.
        Dim result As Boolean = True

        If Not IsNothing(Database) Then

            ' Disabled while working, so a slow check cannot overlap the next tick.
            tmrDBcheck.Enabled = False

            result = Database.ConnectionTick(Database.ClientID)

            ss_connectioninfo.BackgroundImage = My.Resources.database_network

            ss_palkto.Refresh()

            ' Arms the one-shot status bar timer, which refreshes the status bar later and then
            ' switches itself off.
            tmrDBstatusbar.Enabled = True

            ' The list of dead connections is taken before the modal-form test, but it is acted on
            ' only when no modal form is open.
            Dim drpconnections As List(Of clsDBConnections) = Database.ConnectionsGetDead

            Database.DBcheckIntervall = Database.getDBcheckIntervall

            For Each frm As Form In My.Application.OpenForms

                ' While any form other than the main form is open modally, the rest of the check
                ' is skipped and the timer is re-armed for the next tick.
                If frm.Name <> "frmMain" Then
                    If frm.Modal Then

                        tmrDBcheck.Enabled = True
                        Exit Sub

                    End If
                End If

            Next

            Database.KillDeadCons(drpconnections, 180)

            ' With a licence number above 0, a failed connection tick marks the database status as
            ' off and exits without re-enabling this timer, so checks stop after that message.
            If Licence.LicenceNo > 0 Then
                If result = False Then

                    SetDbStatus(False)

                    MessageBox.Show(ml.getML("message059"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

                    Exit Sub

                End If
            End If

            Database.CheckDBchangeState(True)
            Database.RefreshCountMobileBuchungen()
            Database.RefreshCountMobileConnections()

            ' Re-enabled only at the end of a full pass; the early exits above handle the timer
            ' state themselves.
            tmrDBcheck.Enabled = True

        End If

    End Sub

    Private Sub tmrDBstatuspic_Tick(sender As System.Object, e As System.EventArgs) Handles tmrDBstatusbar.Tick

        ' Runs once per arming by tmrDBcheck_Tick, then switches itself off.
        RefreshStatusBar()

        tmrDBstatusbar.Enabled = False

    End Sub

#End Region

    Public Function RestoreGridSelection(grd As DataGridView, Optional SelectedKeys As List(Of Integer) = Nothing, Optional CurrentKey As Integer = 0) As Boolean

        ' Returns True only when every requested selected key was found and the current key was
        ' found or not requested; with SelectedKeys Nothing or an empty grid it returns False.
        RestoreGridSelection = False

        Dim columnindex As Integer

        With grd

            ' The first visible column receives the current cell; if none is visible, columnindex
            ' stays 0.
            For c As Integer = 0 To .Columns.Count - 1

                If .Columns(c).Visible = True Then

                    columnindex = c
                    Exit For

                End If

            Next

            If .Rows.Count > 0 Then

                Dim testkey As Integer

                If CurrentKey > 0 Then

                    For r As Integer = 0 To .Rows.Count - 1

                        testkey = .Rows(r).Cells(.Columns("key").Index).Value

                        If testkey = CurrentKey Then

                            .CurrentCell = .Rows(r).Cells(columnindex)

                            ' Zeroing CurrentKey records that the key was found; a value still
                            ' above 0 after the loop means the row is gone.
                            CurrentKey = 0
                            Exit For

                        End If

                    Next

                Else

                    .CurrentCell = .Rows(0).Cells(columnindex)

                End If

                If CurrentKey > 0 Then

                    'currentkey existiert nicht mehr. Dann 1. Zeile als currentkey verwenden
                    .CurrentCell = .Rows(0).Cells(columnindex)


                End If

                ' Matched keys are removed from the caller's list, so afterwards it holds only
                ' keys that were not found.
                If IsNothing(SelectedKeys) = False Then

                    Dim currentchanged As Boolean = False

                    For r As Integer = 0 To .Rows.Count - 1

                        testkey = .Rows(r).Cells(.Columns("key").Index).Value

                        If SelectedKeys.Contains(testkey) Then

                            .Rows(r).Selected = True

                            ' Used only when the requested current key was not found: the first
                            ' selected row then becomes current instead of row 0. For example,
                            ' keys {3,8}, CurrentKey 8 and rows 1,3,5 make row 3 current, leave
                            ' {8} in the list, and return False.
                            If CurrentKey > 0 And currentchanged = False Then

                                .CurrentCell = .Rows(r).Cells(columnindex)

                                currentchanged = True

                            End If

                            SelectedKeys.Remove(testkey)

                        End If

                    Next

                    If SelectedKeys.Count = 0 And CurrentKey = 0 Then RestoreGridSelection = True

                End If

            End If

        End With

    End Function

    Private Sub HandleMainTPControls()

        ' Cleared first so the button shows no stale name when no main key is set.
        btnmakemain.Text = ""

        If Not IsNothing(Database) Then

            If Database.mainkey <> 0 Then

                Dim tp As New clsTauschpartner

                tp.Load(Database.mainkey)

                btnmakemain.Text = tp.kurzbez
                tp = Nothing

                ' The saldo filter checkbox is usable only while a main Tauschpartner is set.
                cb_tpsaldofilter.Enabled = True
            Else
                cb_tpsaldofilter.Enabled = False
            End If

            ' A user with a LockedTPKey cannot change the main partner, so all three buttons are
            ' disabled; the standard button also needs a standard main key.
            If DBBenutzer.LockedTPKey = 0 Then
                btnmakemain.Enabled = True
                btnmakestandardmain.Enabled = (Database.standardmainkey <> 0)
                btnerasemain.Enabled = True
            Else
                btnmakemain.Enabled = False
                btnmakestandardmain.Enabled = False
                btnerasemain.Enabled = False
            End If

        End If

    End Sub

    Private Sub RefreshTransactButton()

        If Not IsNothing(Database) Then

            ' The transact button image shows whether a chain key is active.
            If Database.ChainKey = 0 Then

                btntransact.Image = My.Resources.button_logo

            Else

                btntransact.Image = My.Resources.button_logo_chain

            End If

        End If

    End Sub

    Public Sub RefreshAll(Optional TPCurrentKey As Integer = 0, Optional LTCurrentKey As Integer = 0, _
                          Optional KontoSelectedKeys As List(Of Integer) = Nothing, Optional KontoCurrentKey As Integer = 0)

        ' Refreshes the standard main key before the controls are updated, so the standard
        ' button's enabled state uses the current value.
        Database.RefreshStandardmainkey()
        HandleMainTPControls()

        Dim selkeys As List(Of Integer)
        Dim currkey As Integer

        ' For each grid, an explicit current key wins and no selection is passed; otherwise the
        ' selected keys and the current row key are read from the grid before it reloads.
        If LTCurrentKey > 0 Then

            currkey = LTCurrentKey
            RefreshLT(Nothing, currkey)

        Else

            selkeys = GetSelectedKeys(grdLadungstraeger, "key")
            RefreshLT(selkeys, GetSelectedKeys(grdLadungstraeger, True, "key"))

        End If

        If TPCurrentKey > 0 Then

            currkey = TPCurrentKey
            RefreshTP(Nothing, currkey)

        Else

            selkeys = GetSelectedKeys(grdTauschpartner, "key")
            RefreshTP(selkeys, GetSelectedKeys(grdTauschpartner, True, "key"))

        End If

        selkeys = Nothing

        ' For Konto, an explicit selection list has priority over KontoCurrentKey, which is then
        ' passed along with it.
        If Not IsNothing(KontoSelectedKeys) Then

            RefreshTransactions(KontoSelectedKeys, KontoCurrentKey)

        Else

            If KontoCurrentKey > 0 Then

                currkey = KontoCurrentKey
                RefreshTransactions(Nothing, currkey)

            Else

                selkeys = GetSelectedKeys(grdKonto, "key")
                RefreshTransactions(selkeys, GetSelectedKeys(grdKonto, True, "key"))

            End If

        End If

        RefreshTransactButton()

    End Sub


    Private Sub FlowLayoutPanel1_Resize(sender As Object, e As System.EventArgs) Handles FLPFilter.Resize

        For Each ctrl As Control In FLPFilter.Controls

            ' Shares the panel width among six columns after a 60-pixel margin; a width of 665
            ' gives 605/6 = 100.83, which is rounded to 101 on assignment to Width.
            ctrl.Width = (FLPFilter.Width - 60) / 6

        Next

    End Sub

    Private Sub ss_LicenceNo_MouseEnter(sender As Object, e As System.EventArgs) Handles ss_LicenceNo.MouseEnter

        If Not IsNothing(Database) Then

            ' Builds the tooltip at hover time, so it lists the connections current at that
            ' moment; only activated mobile connections are included.
            Dim drp As List(Of clsDBConnections) = Database.ConnectionsGet()

            Dim drpmob As List(Of clsMobileconnection) = Database.MobilConLoadAll(BenutzerLoadAll)

            Dim dbtip As String = ""
            Dim mobtip As String = ""

            For Each item As clsDBConnections In drp

                dbtip &= vbNewLine & GetDateFromTimestamp(item.logon_time) & " - " & item.benutzername

            Next

            For Each item As clsMobileconnection In drpmob

                If item.Activated Then
                    mobtip &= vbNewLine & item.Startdate & " - " & item.Benutzername & "/" & item.Mobilename
                End If

            Next

            ss_LicenceNo.ToolTipText = ml.getML("LicenceNumbers", dbtip, mobtip)

        End If

    End Sub

    Private Sub ss_register_paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles ss_register.Paint

        ' Static, so the scroll offset persists between paints; it starts at -12, which places the
        ' text 12 pixels below the top.
        Static pos As Single = -12

        Dim f As Font = ss_register.Font
        Dim t As String
        Dim s As New StringFormat
        s.Alignment = StringAlignment.Center

        t = GetLicenceInfo(Licence)

        ss_register.ToolTipText = t

        If t.Contains(vbCrLf) Then
            ' Emptying Text stops the label's own drawing from overlapping the text drawn by hand
            ' below.
            ss_register.Text = ""

            ' The measurement width leaves 40 pixels of margin, and 1000 is the height limit for
            ' the wrap measurement.
            Dim textsize As New Size(ss_register.ContentRectangle.Width - 40, 1000)

            Dim textheight As Single = e.Graphics.MeasureString(t, f, textsize).Height

            Dim strrect As New Rectangle(ss_register.ContentRectangle.Left + 20, ss_register.ContentRectangle.Top - pos, ss_register.ContentRectangle.Width - 20, textheight)

            ' Moves the text up by one pixel per paint and wraps it after it has scrolled past its
            ' own height; with a height of 30 the offset runs -12..31 and then resets.
            pos += 1

            If pos > textheight Then pos = -12

            Dim textbrush As Brush = Brushes.Black
            e.Graphics.DrawString(t, f, textbrush, strrect, s)

        Else
            ss_register.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
            ss_register.Text = t
        End If

        s.Dispose()

    End Sub


End Class

' Drives the load-carrier grid and the transaction filter panel of the main form. Filter controls
' (status, short-name text, group) feed GetLTKeys, which RefreshLT uses to reload the carrier grid
' and the lt_images table. Date pickers and their checkboxes keep the from/to range valid through
' CheckDatumFilter and save their state per user with Database.SystemSet. Filter changes end in
' RefreshTP and/or RefreshTransactions, in that order. Creating and editing carriers goes through
' right checks and, for edits, a record lock held while the dialog is open.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub grdLadungstraeger_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLadungstraeger.CellMouseClick
        ' Only the right mouse button opens the grid's context menu; other clicks fall through to
        ' the grid's default handling.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid2_Open(sender, e)
        End If
    End Sub

    Private Sub cb_groupLT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cb_groupLT.SelectedIndexChanged
        If Not IsNothing(Database) Then
            ' Carriers are reloaded first so the group filter is in effect before the partner and
            ' transaction grids are rebuilt from it.
            RefreshLT()
            '
            '   TP aktualisieren
            '
            If cb_tpsaldofilter.CheckState <> CheckState.Indeterminate And Database.mainkey <> 0 Then
                RefreshTP(Nothing, GetSelectedKeys(Me.grdTauschpartner, True, "key"))
            End If
            '
            '   Transaktionen aktualisieren
            '
            RefreshTransactions(Nothing, 0)
        End If
    End Sub

    ''' <summary>
    ''' Returns False when no database is open; otherwise returns whatever RestoreGridSelection
    ''' reports after rebinding.
    ''' </summary>
    Private Function RefreshLT(Optional ByVal SelectedKeys As List(Of Int32) = Nothing, Optional ByVal CurrentKey As Int32 = 0) As Boolean
        gb_palett.Text = ml.getML("palett")
        RefreshLT = False

        ' The SelectionChanged handler is detached while the grid is rebound and its selection
        ' restored, so those changes do not fire it; it is reattached at the end.
        RemoveHandler grdLadungstraeger.SelectionChanged, AddressOf grdLadungstraeger_SelectionChanged
        '
        '   BindingSource freigeben
        '
        grdLadungstraeger.DataSource = Nothing
        If IsNothing(Database) Then
            Exit Function
        End If
        '
        '   DataGridView formatieren
        '
        With grdLadungstraeger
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

            ' The same key string feeds both the grid query and the image query, so both cover the
            ' same set of carriers.
            Dim ltkeys As String = GetLTKeys()

            ' ltkeys is pasted straight into IN (...). It is either a subquery string or a comma
            ' list such as "3,7,12".
            Dim sql As String = "SELECT key, kurzbez, bez1, bez2, inaktiv, lock FROM ladungstraeger WHERE key IN (" & ltkeys & ") ORDER BY kurzbez ASC"
            .DataSource = Database.DBSpecial.GetDataset(sql, False).Tables("table")
            ' Each header is found by column name rather than position, so the user's column
            ' reordering does not break the localisation.
            .Columns.Item(.Columns("kurzbez").Index).HeaderText = ml.getML("grdLTColumnKurzbez")
            .Columns.Item(.Columns("bez1").Index).HeaderText = ml.getML("grdLTColumnBez1")
            .Columns.Item(.Columns("bez2").Index).HeaderText = ml.getML("grdLTColumnBez2")
            .Columns.Item(.Columns("inaktiv").Index).HeaderText = ml.getML("grdLTColumnInactive")
            .Columns.Item(.Columns("lock").Index).HeaderText = ml.getML("grdLTColumnLock")
            If .Rows.Count > 0 Then
                For i As Int32 = 0 To .Rows.Count - 1
                    ' A row whose inaktiv value equals 1 is drawn in gray; every other value keeps
                    ' the default colour.
                    If .Rows(i).Cells(.Columns("inaktiv").Index).Value = 1 Then
                        .Rows(i).DefaultCellStyle.ForeColor = Color.Gray
                    End If
                Next
            End If

            Call grd_SetColumnState(grdLadungstraeger)
            '
            '    Restore Selection
            '
            RefreshLT = RestoreGridSelection(grdLadungstraeger, SelectedKeys, CurrentKey)
            ' With 12 rows, the caption becomes the translated "palett" text followed by " [12 "
            ' plus the translated "records" text and "]".
            gb_palett.Text = String.Format(ml.getML("palett") & " [{0} {1}]", .Rows.Count, ml.getML("records"))
            '
            '      LT Images aktualisieren
            '
            sql = "SELECT image, key FROM ladungstraeger WHERE key IN (" & ltkeys & ") AND image NOTNULL AND image <> ''"
            lt_images = Database.DBSpecial.GetDataset(sql, False).Tables("table")
        End With

        AddHandler grdLadungstraeger.SelectionChanged, AddressOf grdLadungstraeger_SelectionChanged
    End Function
    '
    '   LT Keys der sichtbaren LT erzeugen
    '
    Private Function GetLTKeys() As String
        GetLTKeys = ""
        Try
            ' The argument False means only visible cells are counted when deciding whether all
            ' cells are selected.
            If grdLadungstraeger.AreAllCellsSelected(False) = True Then
                '
                '   Alle LT anzeigen
                '
                GetLTKeys = "SELECT key FROM ladungstraeger WHERE killed = 0"
                '
                '   Statusfilter (aktiv/inaktiv)
                '   cbLTstate
                '
                If cb_ltstatus.CheckState <> CheckState.Indeterminate Then
                    ' Checked adds inaktiv = 0 (active only) and unchecked adds inaktiv = 1; the
                    ' indeterminate state adds no status filter.
                    GetLTKeys &= " AND inaktiv = " & IIf(cb_ltstatus.Checked = True, 0, 1)
                End If
                '
                '   Filter für LT Kurzbez.
                '   tbFilterLT
                '
                Dim LT_Filter As String = tbFilterLT.Text
                If Trim(LT_Filter) <> "" Then
                    ' Both sides are lowercased for a case-insensitive substring match; input
                    ' "EUR" gives "lower(kurzbez) LIKE '%eur%'" after SQLConform.
                    GetLTKeys &= " AND lower(kurzbez) LIKE '%" & SQLConform(Trim(LT_Filter.ToLower)) & "%'"
                End If
                '
                '   LTgruppen Filter
                '
                If Not IsNothing(cb_groupLT.SelectedItem) AndAlso cb_groupLT.SelectedItem.key <> 0 Then
                    GetLTKeys &= " AND key IN (SELECT type_key as key FROM grouprelations WHERE type = 'lt' AND group_key = " & cb_groupLT.SelectedItem.key & ")"
                End If

            Else
                '
                '   Nur markierte LT anzeigen
                '
                For i As Int32 = 0 To grdLadungstraeger.SelectedRows.Count - 1
                    ' A comma is added before every key except the first, so two selected rows
                    ' with keys 3 and 7 give "3,7".
                    If GetLTKeys <> "" Then
                        GetLTKeys &= ","
                    End If
                    GetLTKeys &= grdLadungstraeger.SelectedRows(i).Cells(grdLadungstraeger.Columns.Item("key").Index).Value
                Next
            End If

        Catch ex As Exception
            ' Any exception while building the string yields an empty string.
            GetLTKeys = ""
        End Try
    End Function

    Private Sub Ladungstraeger_New()
        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If
        ' Without a valid licence, creation is refused once the table holds two or more rows. The
        ' count has no WHERE clause, so killed rows are included.
        If Licence.Valid = False Then
            Dim sql As String = "SELECT COUNT(*) FROM ladungstraeger"
            If Database.DBSpecial.GetDataset(sql, False).Tables("table").Rows(0).Item(0) >= 2 Then
                MessageBox.Show(ml.getML("message027", 2), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End If

        If CheckRight(rightGroups.rightGroupPalett, rights.rightCreate, True, "") = False Then
            Exit Sub
        End If

        ' A fresh carrier object is handed to the dialog. A non-zero key afterwards signals that a
        ' record was saved.
        frmLadungstraeger.LT = New clsLadungstraeger
        frmLadungstraeger.ShowDialog(Me)

        If frmLadungstraeger.LT.key <> 0 Then
            Call Database.CheckDBchangeState(False)
            ' The new carrier's key is passed to RefreshAll.
            RefreshAll(0, frmLadungstraeger.LT.key, Nothing, 0)
        End If
        frmLadungstraeger.LT = Nothing
        ' Clearing the form reference means the next call works with a new dialog instance.
        frmLadungstraeger = Nothing
    End Sub

    Private Sub Ladungstraeger_Edit()
        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        If CheckRight(rightGroups.rightGroupPalett, rights.rightEdit, True, "") = False Then
            Exit Sub
        End If

        Dim selectedkeys As List(Of Integer) = GetSelectedKeys(grdLadungstraeger, "key")
        Dim selkey As Integer = GetSelectedKeys(grdLadungstraeger, True, "key")
        ' selkey = Nothing compares an Integer with its default, 0. The edit stops unless exactly
        ' one row is selected and a current key exists.
        If selkey = Nothing Or selectedkeys.Count > 1 Then
            Exit Sub    ' kein oder mehrere Datensätze markiert (nur einer)
        End If

        frmLadungstraeger.LT = New clsLadungstraeger
        frmLadungstraeger.LT.Load(selkey)

        ' A record already flagged as locked is refused before any lock is attempted.
        If frmLadungstraeger.LT.lock = True Then
            '
            '   LT ist gesperrt
            '
            MessageBox.Show(ml.getML("message017"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' The lock is taken before the dialog opens and released after it closes, whatever the
            ' user did in the dialog.
            If frmLadungstraeger.LT.Locking(True) = False Then
                '
                '   LT konnte nicht gesperrt werden
                '
                MessageBox.Show(ml.getML("message018"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                frmLadungstraeger.ShowDialog(Me)
                frmLadungstraeger.LT.Locking(False)
                Call Database.CheckDBchangeState(True)
            End If
        End If

        frmLadungstraeger.LT = Nothing
        frmLadungstraeger = Nothing
    End Sub

    ''' <summary>
    ''' Clears only the text and group filters; the status checkbox keeps its state.
    ''' </summary>
    Private Sub ResetLTFilter()
        tbFilterLT.Text = ""
        cb_groupLT.Text = ""
    End Sub

    ''' <summary>
    ''' The user-field combos are filled each time one of them gains focus, so new entries appear
    ''' without a form reload.
    ''' </summary>
    Private Sub cb_userfieldX_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_userfield1.Enter, cb_userfield2.Enter, cb_userfield3.Enter

        If IsNothing(Database) Then
            Exit Sub
        End If

        Dim thiscb As ComboBox = sender
        ' The Enter handler is detached while the combo is being filled and reattached afterwards.
        RemoveHandler thiscb.Enter, AddressOf cb_userfieldX_Enter
        Dim UserFieldEntrys As New clsEinstellungenDB
        UserFieldEntrys.Load()
        ' The field number is read from the 13th character of the control name: "cb_userfield2"
        ' gives 2.
        Fill_Userfield(CInt(thiscb.Name.Substring(12, 1)), UserFieldEntrys, thiscb, 0, 0)
        '
        '   Einträge wieder freigeben
        '
        UserFieldEntrys = Nothing
        AddHandler thiscb.Enter, AddressOf cb_userfieldX_Enter

    End Sub

    Private Sub cbKontofilterstate_CheckedChanged(sender As Object, e As EventArgs) Handles cbfilterstate.CheckedChanged

        If IsNothing(Database) Then
            Exit Sub
        End If

        Dim enabled As Boolean

        If cbfilterstate.Checked Then
            cbfilterstate.Image = My.Resources.magnifier
            enabled = False
        Else
            cbfilterstate.Image = My.Resources.magnifier__pencil
            enabled = True
        End If

        For Each ctrl As Control In FLPFilter.Controls
            If ctrl.Name.StartsWith("tb") Or ctrl.Name.StartsWith("cb") Then
                ctrl.Enabled = enabled
            End If
        Next
        btneraseKontofilter.Enabled = enabled

        ' After the toggle, partner and transaction grids are refreshed under the same conditions
        ' as a group change.
        If cb_tpsaldofilter.CheckState <> CheckState.Indeterminate And Database.mainkey <> 0 Then
            RefreshTP(Nothing, GetSelectedKeys(Me.grdTauschpartner, True, "key"))
        End If
        '
        '   Transaktionen aktualisieren
        '
        RefreshTransactions(Nothing, 0)
    End Sub

    Private Sub tb_buchungnr_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tb_buchungnr.KeyPress
        ' IsInputNumber decides Handled; when it returns True, the typed character is discarded.
        e.Handled = IsInputNumber(e.KeyChar)
    End Sub

    ''' <summary>
    ''' Clears the text and user-field filters only; the date filters are left unchanged.
    ''' </summary>
    Private Sub ResetFilterFelder()
        tb_buchungnr.Text = ""
        tb_belegnr.Text = ""
        tb_comment.Text = ""
        tb_text.Text = ""
        cb_userfield1.Text = ""
        cb_userfield2.Text = ""
        cb_userfield3.Text = ""
    End Sub
    ''' <summary>
    ''' Each label takes its name from system settings and falls back to the localised default when
    ''' that setting is empty.
    ''' </summary>
    Private Sub RefreshUserfields()
        If Not IsNothing(Database) Then
            lbluserfield1.Text = Database.SystemGetString("userfield1_name")
            If lbluserfield1.Text = "" Then
                lbluserfield1.Text = ml.getML("userfield1")
            End If
            lbluserfield2.Text = Database.SystemGetString("userfield2_name")
            If lbluserfield2.Text = "" Then
                lbluserfield2.Text = ml.getML("userfield2")
            End If
            lbluserfield3.Text = Database.SystemGetString("userfield3_name")
            If lbluserfield3.Text = "" Then
                lbluserfield3.Text = ml.getML("userfield3")
            End If
            '
            '   Anzeige aktualisieren
            '
            lbluserfield1.Visible = IIf(Database.SystemGetString("userfield1_active") = "1", True, False)
            cb_userfield1.Visible = IIf(Database.SystemGetString("userfield1_active") = "1", True, False)
            If cb_userfield1.Visible = False Then
                ' Hidden combos are emptied so a filter the user cannot see holds no text.
                cb_userfield1.Text = ""
            End If

            lbluserfield2.Visible = IIf(Database.SystemGetString("userfield2_active") = "1", True, False)
            cb_userfield2.Visible = IIf(Database.SystemGetString("userfield2_active") = "1", True, False)
            If cb_userfield2.Visible = False Then
                cb_userfield2.Text = ""
            End If

            lbluserfield3.Visible = IIf(Database.SystemGetString("userfield3_active") = "1", True, False)
            cb_userfield3.Visible = IIf(Database.SystemGetString("userfield3_active") = "1", True, False)
            If cb_userfield3.Visible = False Then
                cb_userfield3.Text = ""
            End If

        Else
            ' Without a database, all user-field labels are blanked and every label and combo is
            ' hidden.
            lbluserfield1.Text = ""
            lbluserfield2.Text = ""
            lbluserfield3.Text = ""

            lbluserfield1.Visible = False
            cb_userfield1.Visible = False
            lbluserfield2.Visible = False
            cb_userfield2.Visible = False
            lbluserfield3.Visible = False
            cb_userfield3.Visible = False

        End If

    End Sub

    Private Sub dtpabdatum_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpabdatum.CloseUp
        ' CalendarOpen is True only between DropDown and CloseUp. ValueChanged uses it to tell
        ' calendar picks from typed edits.
        CalendarOpen = False
    End Sub
    Private Sub dtpbisdatum_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpbisdatum.CloseUp
        CalendarOpen = False
    End Sub
    Private Sub dtpabdatum_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpabdatum.DropDown
        CalendarOpen = True
    End Sub
    Private Sub dtpbisdatum_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpbisdatum.DropDown
        CalendarOpen = True
    End Sub
    Private Sub dtpabdatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpabdatum.ValueChanged

        If IsNothing(Database) Then Exit Sub

        ' Assigning a clamped value inside CheckDatumFilter raises ValueChanged again; on that
        ' second pass the check finds nothing to change.
        Call CheckDatumFilter()
        ' DatePartJump runs only for edits made outside the open calendar.
        If CalendarOpen = False Then
            DatePartJump(dtpabdatum)
        End If
        ' Unlike the to-date handler, a from-date change refreshes only the transactions, and only
        ' when that filter is active.
        If cb_abdatum.Checked Then
            RefreshTransactions(Nothing, 0)
        End If

        ' The value is stored per user as the timestamp of the date part; for user key 5 the
        ' setting name is "abdatum_value|benutzerkey_5".
        Call Database.SystemSet("abdatum_value|benutzerkey_" & DBBenutzer.key, GetTimestamp(DateValue(dtpabdatum.Value)), Nothing)

    End Sub
    Private Sub dtpbisdatum_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpbisdatum.ValueChanged

        If IsNothing(Database) Then Exit Sub

        Call CheckDatumFilter()
        If CalendarOpen = False Then
            DatePartJump(dtpbisdatum)
        End If
        If cb_bisdatum.Checked Then
            '
            '   TP aktualisieren
            '
            If cb_tpsaldofilter.CheckState <> CheckState.Indeterminate And Database.mainkey <> 0 Then
                RefreshTP(Nothing, GetSelectedKeys(Me.grdTauschpartner, True, "key"))
            End If
            '
            '   Transaktionen aktualisieren
            '
            RefreshTransactions(Nothing, 0)
        End If

        Call Database.SystemSet("bisdatum_value|benutzerkey_" & DBBenutzer.key, GetTimestamp(DateValue(dtpbisdatum.Value)), Nothing)

    End Sub
    Private Sub CheckDatumFilter()
        ' Both dates are clamped to 2000-01-01 at the earliest.
        If DateValue(dtpabdatum.Value) < DateSerial(2000, 1, 1) Then dtpabdatum.Value = DateSerial(2000, 1, 1)
        If DateValue(dtpbisdatum.Value) < DateSerial(2000, 1, 1) Then dtpbisdatum.Value = DateSerial(2000, 1, 1)
        ' When both filters are active and from is later than to, from is pulled back: from
        ' 2024-03-10 with to 2024-03-01 becomes 2024-03-01.
        If cb_abdatum.Checked And cb_bisdatum.Checked Then
            If DateValue(dtpabdatum.Value) > DateValue(dtpbisdatum.Value) Then
                dtpabdatum.Value = DateValue(dtpbisdatum.Value)
            End If
        End If
    End Sub

    Private Sub cb_abdatum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_abdatum.CheckedChanged
        ' While the form is not yet created, check changes are ignored, so state set during
        ' construction neither refreshes nor is written back.
        If Me.Created = False Then Exit Sub
        If IsNothing(Database) Then Exit Sub
        Call CheckDatumFilter()

        '
        '   Transaktionen aktualisieren
        '
        RefreshTransactions(Nothing, 0)

        ' The check state is saved per user as "1" or "0".
        Call Database.SystemSet("abdatum_checkstate|benutzerkey_" & DBBenutzer.key, IIf(cb_abdatum.CheckState = CheckState.Checked, "1", "0"), Nothing)

    End Sub
    Private Sub cb_bisdatum_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_bisdatum.CheckedChanged
        If Me.Created = False Then Exit Sub
        If IsNothing(Database) Then Exit Sub

        Call CheckDatumFilter()
        '
        '   TP aktualisieren
        '
        If cb_tpsaldofilter.CheckState <> CheckState.Indeterminate And Database.mainkey <> 0 Then
            RefreshTP(Nothing, GetSelectedKeys(Me.grdTauschpartner, True, "key"))
        End If
        '
        '   Transaktionen aktualisieren
        '
        RefreshTransactions(Nothing, 0)
        Call Database.SystemSet("bisdatum_checkstate|benutzerkey_" & DBBenutzer.key, IIf(cb_bisdatum.CheckState = CheckState.Checked, "1", "0"), Nothing)

    End Sub
    ''' <summary>
    ''' Opens the document browser for the single record selected in the given grid.
    ''' </summary>
    Private Sub OpenDokumentablage(ByVal grd As DataGridView)

        If IsNothing(Database) Then
            Exit Sub
        End If

        Dim doctype As EnumDoctype
        Dim keyname As String = ""
        ' The grid name selects the document type and key column. Any other grid name leaves the
        ' key column as "" and the type at its default value.
        Select Case grd.Name
            Case "grdKonto"
                doctype = EnumDoctype.bewegungen
                keyname = "kopf_key"
            Case "grdLadungstraeger"
                doctype = EnumDoctype.lt
                keyname = "key"
            Case "grdTauschpartner"
                doctype = EnumDoctype.tp
                keyname = "key"
        End Select

        Dim selkeys As New List(Of Integer)
        ' Several account rows can share one kopf_key, so keys are made distinct before counting.
        selkeys = GetSelectedKeys(grd, keyname).Distinct.ToList

        ' Exactly one distinct key is required; no selection or a mixed selection opens nothing.
        If selkeys.Count <> 1 Then
            Exit Sub ' kein oder mehrere Datensätze markiert (nur einer)
        End If

        Dim FrmMessage As New frmDocBrowser
        FrmMessage.DocType = doctype
        FrmMessage.DocKey = selkeys.Item(0)
        ' Each call creates a new modeless browser window.
        Call FrmMessage.Show()
    End Sub

End Class

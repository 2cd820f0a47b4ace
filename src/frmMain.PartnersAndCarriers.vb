' Event handlers and helpers of the main form for three grids: the partner account summary, the
' partner list and the load carrier list. Filter controls (status, text, group and balance
' checkboxes) feed GetTPKeys, which returns either a subquery or a list of selected keys;
' RefreshTP then rebinds the partner grid from it. Changes in either list cascade into
' RefreshTransactions, and into RefreshTP when the balance filter is active, because that filter
' also depends on the load carrier selection. Database.mainkey and Database.ChainKey are shared
' state that drive row colours, row icons and the balance filter, and RefreshAll redraws
' everything after either changes.
Option Explicit On

Imports System.Threading
Imports System.Data.SQLite
Imports System.Collections.Generic


Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


#Region "Globale Variablen"
#End Region

#Region "Steuerelemente"
#End Region

#Region "Tauschpartnerkonto"
    Private Sub grdKontoSumme_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdKontoSumme.CellEndEdit

        ' Collects every validation failure so one check can restore the old value before any
        ' database write happens.
        Dim abort As Boolean = False
        ' Without an open database there are no keys to write against, so the edit is left as
        ' typed.
        If IsNothing(Database) Then Exit Sub

        'Ist es eine Zell für Zahlen?
        Dim value As String = grdKontoSumme(e.ColumnIndex, e.RowIndex).Value.ToString.Trim
        If Not value = "" Then
            ' Only whole numbers are accepted: "12.5" and "1,000" are both rejected here, even
            ' though IsNumeric would accept them. An empty cell skips validation and means "clear"
            ' below.
            If value.Contains(".") Then abort = True
            If value.Contains(",") Then abort = True
            If Not IsNumeric(value) Then abort = True
        End If

        'Bei Fehler OldValue setzen und Abbruch
        If abort Then
            ' Restores the value held in OldNumValue and writes nothing to the database.
            grdKontoSumme(e.ColumnIndex, e.RowIndex).Value = OldNumValue
            Exit Sub
        End If

        'Richtige Zelle getroffen? Abfrage der Key's
        Dim lt_key As Integer = grdKontoSumme(grdKontoSumme.Columns.Item("lt_key").Index, e.RowIndex).Value
        ' The stock values always belong to the current main partner, not to the row selected in
        ' the partner grid.
        Dim tp_key As Integer = Database.mainkey

        ' Only the Bestand and minvalue columns lead to writes; edits to any other column fall
        ' through to the refresh alone.
        If e.ColumnIndex = grdKontoSumme.Columns.Item("Bestand").Index Then

            If value = "" Then
                ' Clearing the cell deletes the stored opening stock, and the row's minvalue cell
                ' is reset to 0 as well.
                Database.AnfangsbestandKill(tp_key, lt_key)                                                 'Anfangsbestand löschen
                grdKontoSumme.Rows(e.RowIndex).Cells("minvalue").Value = 0
            Else
                Dim ausgang As Integer = grdKontoSumme(grdKontoSumme.Columns.Item("Ausgang").Index, e.RowIndex).Value
                Dim eingang As Integer = grdKontoSumme(grdKontoSumme.Columns.Item("Eingang").Index, e.RowIndex).Value
                ' The typed value is the desired current stock, so it is turned back into an
                ' opening stock. Example: typed 100 with Eingang 30 and Ausgang 10 stores 100 - 30
                ' + 10 = 80.
                Dim newbestand As Integer = CInt(value) - eingang + ausgang
                Database.AnfangsbestandSet(tp_key, lt_key, newbestand)                                      'Anfangsbestand setzen
            End If

        ElseIf e.ColumnIndex = grdKontoSumme.Columns.Item("minvalue").Index Then

            ' An empty cell counts as 0, and negative input is raised to 0 before it is saved and
            ' written back into the cell.
            Dim meldebestand As Integer = If(value = "", 0, CInt(value))                                    'Meldebestand
            If meldebestand < 0 Then meldebestand = 0
            Database.MeldebestandSet(tp_key, lt_key, meldebestand)
            grdKontoSumme.Rows(e.RowIndex).Cells("minvalue").Value = meldebestand

        End If
        ' Runs after either column's write so that the stock-warning display matches the new
        ' values.
        RefreshMeldebestand()

    End Sub

    Private Sub grdKontoSumme_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdKontoSumme.DataError
        ' Handling this event stops the grid from showing its default data-error dialog; Cancel is
        ' left false.
        e.Cancel = False
    End Sub
#End Region

#Region "Tauschpartner"


    Private Sub cb_tpstatus_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_tpstatus.CheckStateChanged
        ' CheckState changes during form construction are ignored until the form exists.
        If Not Me.Created Then Exit Sub
        RefreshTP()
        RefreshTransactions(Nothing, 0)

    End Sub

    Private Sub cb_tpsaldofilter_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_tpsaldofilter.CheckStateChanged

        If Not Me.Created Then Exit Sub
        Dim inserttext As String = ""
        ' The suffix shows the three filter states: checked adds " [ - ]", unchecked adds " [ +
        ' ]", and indeterminate (filter off) adds nothing.
        Select Case cb_tpsaldofilter.CheckState
            Case CheckState.Checked
                inserttext = " [ - ]"
            Case CheckState.Unchecked
                inserttext = " [ + ]"
            Case CheckState.Indeterminate
                inserttext = ""
        End Select
        cb_tpsaldofilter.Text = String.Format(ml.getML("tpsaldofilter") & "{0}", inserttext)

        ' Only the current key is passed, as CurrentKey, so RestoreGridSelection can put the
        ' cursor back after the rebind.
        RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        RefreshTransactions(Nothing, 0)


    End Sub

    Private Sub tbFilterTP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbFilterTP.TextChanged
        If IsNothing(Database) Then Exit Sub
        RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        RefreshTransactions(Nothing, 0)

    End Sub

    ''' <summary>
    ''' Draws the bell at a fixed point near the grid's top-left corner, independent of any row,
    ''' when the check with both keys 0 reports a shortfall.
    ''' </summary>
    Private Sub grdTauschpartner_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles grdTauschpartner.Paint
        'Nur, wenn kein tpkey angegeben wurde, prüfen ob dieser einen Tabellenunterschreitet
        If IsMeldebestandUnterschritten(0, 0) Then
            e.Graphics.DrawImage(My.Resources.bell_small, 20, 7)
        End If
    End Sub

    ''' <summary>
    ''' Only one status icon is drawn per row, by priority: lock, then chain partner, then main
    ''' partner, then standard main partner.
    ''' </summary>
    Private Sub grdTauschpartner_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdTauschpartner.RowPostPaint

        'Tauschpartner mit Benutzerrechten versehen
        If grdTauschpartner.Rows(e.RowIndex).Cells(grdTauschpartner.Columns("lock").Index).Value = 1 Then
            e.Graphics.DrawImage(My.Resources.lock, 15, e.RowBounds.Y + 2)
        ElseIf grdTauschpartner.Rows(e.RowIndex).Cells(grdTauschpartner.Columns("key").Index).Value = Database.ChainKey Then
            e.Graphics.DrawImage(My.Resources.chain, 15, e.RowBounds.Y + 2)
        ElseIf grdTauschpartner.Rows(e.RowIndex).Cells(grdTauschpartner.Columns("key").Index).Value = Database.mainkey Then
            e.Graphics.DrawImage(My.Resources.eye, 15, e.RowBounds.Y + 2)
        ElseIf grdTauschpartner.Rows(e.RowIndex).Cells(grdTauschpartner.Columns("key").Index).Value = Database.standardmainkey Then
            e.Graphics.DrawImage(My.Resources.pin, 15, e.RowBounds.Y + 2)
        End If

        'Nur, wenn kein tpkey angegeben wurde, prüfen ob dieser einen Tabellenunterschreitet
        If IsMeldebestandUnterschritten(grdTauschpartner.Rows(e.RowIndex).Cells(grdTauschpartner.Columns("key").Index).Value, 0) Then
            ' The bell sits 5 pixels lower than the status icon and can be drawn on top of it.
            e.Graphics.DrawImage(My.Resources.bell_small, 20, e.RowBounds.Y + 7)
        End If


    End Sub

    ''' <summary>
    ''' Double-click selects the row as main partner only when the setting allows it and the user is
    ''' not bound to a fixed partner (LockedTPKey &gt; 0).
    ''' </summary>
    Private Sub grdTauschpartner_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTauschpartner.DoubleClick
        If IsNothing(Database) Then Exit Sub
        If Not My.Settings.DoubleClickSelectsMainkey Then Exit Sub
        If DBBenutzer.LockedTPKey > 0 Then Exit Sub
        If IsNothing(grdTauschpartner.CurrentRow) Then Exit Sub

        ' Changing mainkey changes which account, colours and balance filter apply, so the
        ' main-partner controls and all grids are rebuilt.
        Database.mainkey = grdTauschpartner.CurrentRow.Cells("key").Value

        HandleMainTPControls()

        RefreshAll(0, 0, Nothing, 0)
    End Sub

    Private Sub grdTauschpartner_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdTauschpartner.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' The event coordinates are relative to the header cell, so the column's display
            ' rectangle origin is added to get grid coordinates for the menu.
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If

    End Sub

    Private Sub grdTauschpartner_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdTauschpartner.SelectionChanged
        RefreshTransactions(Nothing, 0)
        ' Repaints the load carrier grid because its bell icons depend on which partner is
        ' selected.
        grdLadungstraeger.Refresh()
    End Sub
    Private Sub grdTauschpartner_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdTauschpartner.CellMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid2_Open(sender, e)
        End If
    End Sub

    Private Sub cb_groupTP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_groupTP.SelectedIndexChanged
        If IsNothing(Database) Then Exit Sub
        RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        RefreshTransactions(Nothing, 0)
    End Sub

    Private Sub btnerasemain_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnerasemain.Click
        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' Setting mainkey to Nothing leaves it at 0, the "no main partner" value tested elsewhere
        ' (mainkey = 0 / <> 0).
        Database.mainkey = Nothing
        HandleMainTPControls()
        RefreshAll(0, 0, Nothing, 0)


    End Sub

#Region "Funktionen"

    ''' <summary>
    ''' Rebinds the partner grid from the current filters and returns what RestoreGridSelection
    ''' reports. SelectedKeys and CurrentKey are only used to restore the selection after the
    ''' rebind.
    ''' </summary>
    Private Function RefreshTP(Optional ByVal SelectedKeys As List(Of Integer) = Nothing, Optional ByVal CurrentKey As Integer = Nothing) As Boolean

        gb_tauschpartner.Text = ml.getML("tauschpartner")
        ' Returns False when no database is open.
        RefreshTP = False

        'Daten aktualisieren
        RemoveHandler grdTauschpartner.SelectionChanged, AddressOf grdTauschpartner_SelectionChanged
        ' SelectionChanged is detached first because clearing and rebinding the source fires it
        ' repeatedly, and each call would reload the transactions. It is reattached at the end.
        grdTauschpartner.DataSource = Nothing
        If IsNothing(Database) Then Exit Function
        ' Passing True makes GetTPKeys return a filter subquery instead of the current selection,
        ' so the grid shows every partner that passes the filters.
        Dim TPKeys As String = GetTPKeys(True) '(Nicht markierte TP werden mit geholt)
        Dim Sql As String = "SELECT key, kurzbez, bez1, bez2, strasse, land, plz, ort, inaktiv, text_info, lock FROM tauschpartner WHERE key IN (" & TPKeys & ")  ORDER BY kurzbez ASC"

        'Spalten einstellen
        With grdTauschpartner
            ' Cells are read-only for the user; edits go through the partner dialog instead.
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

            ' Column names below must match the SELECT list exactly, or Columns("...") lookups
            ' fail.
            .DataSource = Database.DBSpecial.GetDataset(Sql, False).Tables("table")

            'Spalte anpassen
            .Columns.Item(.Columns("kurzbez").Index).HeaderText = ml.getML("grdTPColumnKurzbez")
            .Columns.Item(.Columns("bez1").Index).HeaderText = ml.getML("grdTPColumnBez1")
            .Columns.Item(.Columns("bez2").Index).HeaderText = ml.getML("grdTPColumnBez2")
            .Columns.Item(.Columns("strasse").Index).HeaderText = ml.getML("grdTPColumnstrasse")
            .Columns.Item(.Columns("land").Index).HeaderText = ml.getML("grdTPColumnland")
            .Columns.Item(.Columns("plz").Index).HeaderText = ml.getML("grdTPColumnplz")
            .Columns.Item(.Columns("ort").Index).HeaderText = ml.getML("grdTPColumnort")
            .Columns.Item(.Columns("text_info").Index).HeaderText = ml.getML("grdTPColumnInfo")
            .Columns.Item(.Columns("inaktiv").Index).HeaderText = ml.getML("grdTPColumnInactive")
            .Columns.Item(.Columns("lock").Index).HeaderText = ml.getML("grdTPColumnLock")

            'Tauschpartner mit Kettenkey färben, falls vorhanden
            'Tauschpartner mit mainkey färben, falls vorhanden
            If .Rows.Count > 0 Then
                For i As Integer = 0 To .Rows.Count - 1
                    If .Rows.Item(i).Cells(.Columns("key").Index).Value = Database.ChainKey Then .Rows.Item(i).DefaultCellStyle.BackColor = Color.Aqua
                    ' The yellow main-partner test runs after the aqua chain test, so a row that
                    ' is both ends up yellow.
                    If .Rows.Item(i).Cells(.Columns("key").Index).Value = Database.mainkey Then .Rows.Item(i).DefaultCellStyle.BackColor = Color.Yellow
                    ' Inactive partners keep their background colour and only get grey text.
                    If .Rows.Item(i).Cells(.Columns("inaktiv").Index).Value = 1 Then grdTauschpartner.Rows(i).DefaultCellStyle.ForeColor = Color.Gray
                Next
            End If
            grd_SetColumnState(grdTauschpartner)

            RefreshTP = RestoreGridSelection(grdTauschpartner, SelectedKeys, CurrentKey)

            'Titelzeile anpassen
            gb_tauschpartner.Text = String.Format(ml.getML("tauschpartner") & " [{0} {1}]", .Rows.Count, ml.getML("records"))
        End With

        AddHandler grdTauschpartner.SelectionChanged, AddressOf grdTauschpartner_SelectionChanged

    End Function

    ''' <summary>
    ''' True takes the chain partner from the current selection (0 if none qualifies); False clears
    ''' it. Both paths redraw everything.
    ''' </summary>
    Private Sub SetChainTP(ByVal SetNew As Boolean)
        'Neuer Tauschpartner setzen?
        If SetNew Then
            Database.ChainKey = GetSelectableChainTP()
            RefreshAll(0, 0, Nothing, 0)
        Else
            Database.ChainKey = Nothing
            RefreshAll(0, 0, Nothing, 0)
        End If

    End Sub

    ''' <summary>
    ''' Returns 0 unless a main partner is set and exactly one row other than the main partner is
    ''' selected. Example: mainkey 3 and selection {7} give 7; selection {3} or {5, 7} gives 0.
    ''' </summary>
    Private Function GetSelectableChainTP() As Integer

        'Nur möglich, wenn der main-tp bereits gesetzt wurde
        If Database.mainkey = 0 Then Return 0

        'Nur, wenn ein anderer TP selektiert wurde
        Dim AnderenTP As New List(Of Integer)
        AnderenTP = GetSelectedKeys(grdTauschpartner, "key")
        If AnderenTP.Count = 1 Then
            If AnderenTP(0) = Database.mainkey Then
                Return 0
            Else
                Return AnderenTP(0)
            End If
        Else
            Return 0
        End If

    End Function

    'Gibt die ausgewählten TP-Keys zurück
    Private Function GetTPKeys(Optional ByVal WithUnselected As Boolean = False) As String

        ' Builds either a SQL subquery (filter mode) or a comma-separated key list (selection
        ' mode); both can be placed inside "key IN (...)".
        Dim Keys As String = ""

        'Sind alle Tauschpartner markiert? Auch die Keys der nicht aktiven holen
        Try
            ' Filter mode applies when the whole grid is selected or the caller asks for it.
            ' Otherwise only the highlighted keys are used, so an unselected partner never reaches
            ' the transaction query.
            If grdTauschpartner.AreAllCellsSelected(False) Or WithUnselected Then
                ' Deleted partners (killed <> 0) are always excluded in filter mode.
                Keys = "SELECT key FROM tauschpartner WHERE killed = 0"

                If Not cb_tpstatus.CheckState = CheckState.Indeterminate Then
                    ' Checked shows only active partners (inaktiv = 0), unchecked only inactive
                    ' ones (inaktiv = 1), and indeterminate shows both.
                    Keys &= " AND inaktiv = " & IIf(cb_tpstatus.Checked = True, 0, 1)
                End If


                Dim filtertext As String = tbFilterTP.Text
                ' Case-insensitive substring match on kurzbez; the text passes through SQLConform
                ' before it is embedded.
                If Not Trim(filtertext) = "" Then Keys &= " AND lower(kurzbez) LIKE '%" & SQLConform(Trim(filtertext.ToLower)) & "%'"
                If Not IsNothing(cb_groupTP.SelectedItem) Then
                    ' Group key 0 means "no group filter".
                    If Not cb_groupTP.SelectedItem.key = 0 Then
                        Keys &= " AND key IN (SELECT type_key as key FROM grouprelations WHERE type = 'tp' AND group_key = " & cb_groupTP.SelectedItem.key & ")"
                    End If
                End If

                ' The balance filter only applies when a main partner is set, since balances are
                ' counted against that partner.
                If Not cb_tpsaldofilter.CheckState = CheckState.Indeterminate And Database.mainkey <> 0 Then
                    Dim FilterSQL As String = ""
                    If cbfilterstate.Checked Then
                        ' A booking number that is not numeric is passed as 0.
                        FilterSQL = GetFilterfelderSQL(If(IsNumeric(tb_buchungnr.Text), CLng(tb_buchungnr.Text), 0), tb_belegnr.Text, tb_comment.Text, tb_text.Text, cb_userfield1.Text, cb_userfield2.Text, cb_userfield3.Text)
                    End If
                    ' Unchecked passes True to GetTPKeyOfNegPosSaldo, checked passes False. The
                    ' load carrier keys and date limit are passed in, so carrier selection changes
                    ' the partner list.
                    Keys &= " AND key IN (" & GetTPKeyOfNegPosSaldo(If(cb_tpsaldofilter.CheckState = CheckState.Unchecked, True, False), Database.mainkey, GetLTKeys(), FilterSQL, GetFilterDatumBis()) & ")"
                End If
            Else
                Keys = String.Join(",", GetSelectedKeys(grdTauschpartner, "key").ToArray)
            End If
        Catch ex As Exception
            ' Any failure while building the string yields an empty key list.
            Keys = ""
        End Try

        Return Keys
    End Function

#End Region

#Region "Tauschpartner Kontextmenu"
    Private Sub Tauschpartner_New()
        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        ' Without a valid licence, creation stops once the table holds 5 rows; the count includes
        ' rows marked killed.
        If Not Allgemein.Licence.Valid Then
            Dim Sql As String = "SELECT COUNT(*) FROM tauschpartner"
            If Database.DBSpecial.GetDataset(Sql, False).Tables("table").Rows(0).Item(0) >= 5 Then
                MessageBox.Show(ml.getML("message026", 5), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                Exit Sub
            End If
        End If

        If CheckRight(rightGroups.rightGroupTauschpartner, rights.rightCreate, True, "") Then
            frmTauschpartner.TP = New clsTauschpartner
            frmTauschpartner.ShowDialog(Me)

            ' A key that is still 0 after the dialog is treated as "nothing saved", and no refresh
            ' is done.
            If Not frmTauschpartner.TP.key = 0 Then
                Database.CheckDBchangeState(False)
                ' The new partner's key is passed to RefreshAll, and Database.CheckDBchangeState
                ' is called with False.
                RefreshAll(frmTauschpartner.TP.key, 0, Nothing, 0)
            End If
            frmTauschpartner.TP = Nothing
            ' Setting the default form instance to Nothing releases it, so the next use creates a
            ' fresh form.
            frmTauschpartner = Nothing
        End If
    End Sub

    Private Sub Tauschpartner_Edit()
        If IsNothing(Database) Then
            MessageBox.Show(ml.getML("message054"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        If CheckRight(rightGroups.rightGroupTauschpartner, rights.rightEdit, True, "") Then
            Dim SelectedKeys As List(Of Integer) = GetSelectedKeys(grdTauschpartner, "key")
            ' This overload returns the current row's key as an Integer, unlike the list overload
            ' above it.
            Dim CurrentKey As Integer = GetSelectedKeys(grdTauschpartner, True, "key")
            ' Editing needs exactly one selected partner with a nonzero key.
            If CurrentKey = 0 Or SelectedKeys.Count > 1 Then Exit Sub

            frmTauschpartner.TP = New clsTauschpartner  'Lokale Instanz erzeugen
            ' The record's state is loaded first, so that the lock flag can be checked before
            ' anything else.
            frmTauschpartner.TP.Load(CurrentKey)

            ' A partner with its lock flag set is refused with message017. Otherwise the record is
            ' locked with Locking(True), and a failed lock is reported with message018.
            If frmTauschpartner.TP.lock Then
                MessageBox.Show(ml.getML("message017"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                If Not frmTauschpartner.TP.Locking(True) Then
                    MessageBox.Show(ml.getML("message018"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Else
                    frmTauschpartner.ShowDialog(Me)
                    ' Always unlocked after the dialog closes, whatever the user did in it.
                    frmTauschpartner.TP.Locking(False)      'Wegen Load vorher lock auflösen
                    Database.CheckDBchangeState(True)
                End If
            End If
            frmTauschpartner.TP = Nothing
            frmTauschpartner = Nothing
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Setting the filter box text fires tbFilterTP_TextChanged, which reloads the partner grid.
    ''' </summary>
    Private Sub ResetTPFilter()
        tbFilterTP.Text = ""
        cb_groupTP.Text = ""
    End Sub


#End Region

#Region "Ladungsträger"
    Private Sub cb_ltstatus_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cb_ltstatus.CheckStateChanged

        If Not Me.Created Then Exit Sub
        RefreshLT(Nothing, 0)
        ' The partner grid depends on the load carrier keys only while the balance filter is
        ' active and a main partner is set. Only then is it rebuilt here.
        If Not cb_tpsaldofilter.CheckState = CheckState.Indeterminate And Database.mainkey <> 0 Then
            RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        End If
        RefreshTransactions(Nothing, 0)

    End Sub

    Private Sub tbFilterLT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbFilterLT.TextChanged
        If IsNothing(Database) Then Exit Sub
        RefreshLT(Nothing, 0)
        If Not cb_tpsaldofilter.CheckState = CheckState.Indeterminate And Database.mainkey <> 0 Then
            RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        End If
        RefreshTransactions(Nothing, 0)

    End Sub

    Private Sub grdLadungstraeger_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLadungstraeger.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub

    Private Sub grdLadungstraeger_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdLadungstraeger.SelectionChanged
        If Not cb_tpsaldofilter.CheckState = CheckState.Indeterminate And Database.mainkey <> 0 Then
            RefreshTP(, GetSelectedKeys(grdTauschpartner, True, "key"))
        End If
        RefreshTransactions(Nothing, 0)
    End Sub

    'Bild zur Zeile überblendet anzeigen
    Private Sub grdLadungstraeger_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLadungstraeger.CellMouseEnter

        'Row und Cell angeben
        If e.RowIndex < 0 Then Exit Sub
        If e.ColumnIndex < 0 Then Exit Sub

        'Bild nur, wenn Tabelle bekannt ist und auch Einträge vorhanden
        If IsNothing(lt_images) Then Exit Sub
        If lt_images.Rows.Count = 0 Then Exit Sub

        'Bild erzeugen
        Dim drow() As DataRow = lt_images.Select("key = " & grdLadungstraeger.Item("key", e.RowIndex).Value)
        If drow.Length = 1 Then
            Dim ic As New ImageConverter
            Dim pic As New PictureBox
            ' The image column holds Base64 text. It is decoded to bytes and then turned into an
            ' Image by ImageConverter.
            pic.Image = ic.ConvertFrom(Convert.FromBase64String(drow(0).Item("image")))
            pic.BorderStyle = BorderStyle.FixedSingle
            pic.SizeMode = PictureBoxSizeMode.AutoSize
            ' The name "ltpic" is how the MouseMove and MouseLeave handlers find this picture.
            pic.Name = "ltpic"
            ' Kept hidden until CellMouseMove has positioned it, so it never shows at the origin.
            pic.Visible = False
            pic.Parent = Me
            Controls.Add(pic)
        End If

    End Sub

    'Bild löschen, wenn Mouse das Feld verlässt
    Private Sub grdLadungstraeger_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdLadungstraeger.CellMouseLeave
        If Not IsNothing(Controls.Item("ltpic")) Then
            Dim ltimage As Image = CType(Controls.Item("ltpic"), PictureBox).Image
            ' The PictureBox is disposed, and its Image is disposed separately, so each hover does
            ' not leave a bitmap in memory.
            Controls.Item("ltpic").Dispose()
            If Not IsNothing(ltimage) Then ltimage.Dispose()
        End If
    End Sub

    'Bild mittels MouseMove zeigen
    Private Sub grdLadungstraeger_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdLadungstraeger.CellMouseMove
        If Not IsNothing(Controls.Item("ltpic")) Then
            Controls.Item("ltpic").BringToFront()

            'nicht über Bildschirmrand hinaus
            Dim top As Integer = PointToClient(System.Windows.Forms.Cursor.Position).Y - 10
            If top + Controls.Item("ltpic").Height > Height - ss_palkto.Height - 20 Then       'Nur, wenn unterer Bildschirmrand überschritten
                top = Height - ss_palkto.Height - 20 - Controls.Item("ltpic").Height
            End If

            Controls.Item("ltpic").Top = top
            Controls.Item("ltpic").Left = PointToClient(System.Windows.Forms.Cursor.Position).X + 10
            Controls.Item("ltpic").Visible = True
        End If

    End Sub

    'Lock und Meldebestand extra anzeigen
    Private Sub grdLadungstraeger_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdLadungstraeger.RowPostPaint

        'Ladungsträger mit Benutzerrechten versehen
        If grdLadungstraeger.Rows(e.RowIndex).Cells(grdLadungstraeger.Columns("lock").Index).Value = 1 Then
            e.Graphics.DrawImage(My.Resources.lock, 15, e.RowBounds.Y + 2)
        End If

        'Ist Meldebestand bei Ladungsträger unterschritten
        Dim tpkey As Integer = 0
        If Database.mainkey <> 0 Then
            ' With a main partner set, stock warnings are checked against it only when
            ' IsAuswertungGegenAlleTP is true for the selected partner keys.
            If mdlAuswertung.IsAuswertungGegenAlleTP(GetTPKeys(False)) Then tpkey = Database.mainkey
        Else
            ' Without a main partner, warnings need exactly one selected partner row; any other
            ' count leaves tpkey at 0 and no bell is drawn.
            If grdTauschpartner.SelectedRows.Count = 1 Then tpkey = grdTauschpartner.SelectedRows(0).Cells("key").Value
        End If
        If tpkey > 0 Then
            If IsMeldebestandUnterschritten(tpkey, grdLadungstraeger.Rows(e.RowIndex).Cells("key").Value) Then
                e.Graphics.DrawImage(My.Resources.bell_small, 20, e.RowBounds.Y + 7)
            End If
        End If


    End Sub

#End Region

End Class

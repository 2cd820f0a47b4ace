' Loads the account view's bookings and its three balance tables and lays them out in four
' DataGridViews, then handles mouse, paint and edit events on those grids. GetKontoTables runs the
' four SQL statements either one after another or on four worker threads, but always hands each
' resulting DataTable to its Fill method on the calling thread. FillKonto shapes the bookings
' grid, while the three sum Fill methods share SetSumColumns for their common columns and set
' their tab captions from the date pickers. After the total grid is filled, rows whose stock has
' reached the alert level are highlighted. The event handlers then use the hidden and named
' columns that the Fill methods expect.
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Windows.Forms.Form
Imports System.Windows.Forms.ToolStripMenuItem
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports FastReport
Imports System.Globalization
Imports Palettenkonto_v3.Database

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Init and Done"

    ''' <summary>
    ''' Takes four ready-made statements for the bookings list, the total balance, the balance
    ''' before the start date and the balance between the dates, and fills one grid from each.
    ''' </summary>
    Private Sub GetKontoTables(stmKonto As String, stmKontoSumme As String, stmKontoSummebefore As String, stmKontoSummebetween As String)

        ' Sequential path: each query runs on this thread and its table goes straight to its grid,
        ' and Exit Sub skips the threaded path. If a dataset has no table named "table", the
        ' indexer yields Nothing and that Fill method leaves its grid untouched.
        If Not My.Settings.FillKontoWithThread Then
            FillKonto(Database.DBSpecial.GetDataset(stmKonto, False).Tables("table"))

            FillKontoSumme(Database.DBSpecial.GetDataset(stmKontoSumme, False).Tables("table"))

            FillKontoSummebefore(Database.DBSpecial.GetDataset(stmKontoSummebefore, False).Tables("table"))

            FillKontoSummebetween(Database.DBSpecial.GetDataset(stmKontoSummebetween, False).Tables("table"))

            Exit Sub

        End If

        ' Counts the workers started below, which is the number of results the fill loop waits
        ' for.
        Dim maxThreads As Integer

        ' Each worker object keeps its own statement; after its thread ends, the code below reads
        ' its dt, ThreadFinish and AllDone fields.
        Dim rfKont As New clsRefreshKonto(stmKonto)
        Dim th As New Thread(AddressOf rfKont.Fill_Konto)
        th.Start()
        maxThreads += 1

        Dim rfKontSumme As New clsRefreshKonto(stmKontoSumme)
        Dim thKontoSumme As New Thread(AddressOf rfKontSumme.Fill_Konto)
        thKontoSumme.Start()
        maxThreads += 1

        Dim rfKontSummeBefore As New clsRefreshKonto(stmKontoSummebefore)
        Dim thKontoSummeBefore As New Thread(AddressOf rfKontSummeBefore.Fill_Konto)
        thKontoSummeBefore.Start()
        maxThreads += 1

        Dim rfKontSummeBetween As New clsRefreshKonto(stmKontoSummebetween)
        Dim thKontoSummeBetween As New Thread(AddressOf rfKontSummeBetween.Fill_Konto)
        thKontoSummeBetween.Start()
        maxThreads += 1

        ' Blocks the calling thread until all four workers have ended. Join also makes their
        ' results visible here; a bare spin on the ThreadFinish fields can read a stale False
        ' forever. Grids are filled here rather than in the workers so that controls are only
        ' touched on this thread.
        th.Join()
        thKontoSumme.Join()
        thKontoSummeBefore.Join()
        thKontoSummeBetween.Join()
        ' Number of results already handed to a grid.
        Dim intCount As Integer = 0
        While intCount < maxThreads
            ' After the joins every result is finished, so one pass fills each exactly once;
            ' intCount reaches maxThreads (4).
            If rfKont.ThreadFinish And rfKont.AllDone = False Then
                FillKonto(rfKont.dt)
                intCount += 1
                rfKont.AllDone = True
            End If
            If rfKontSumme.ThreadFinish And rfKontSumme.AllDone = False Then
                FillKontoSumme(rfKontSumme.dt)
                intCount += 1
                rfKontSumme.AllDone = True
            End If
            If rfKontSummeBefore.ThreadFinish And rfKontSummeBefore.AllDone = False Then
                FillKontoSummebefore(rfKontSummeBefore.dt)
                intCount += 1
                rfKontSummeBefore.AllDone = True
            End If
            If rfKontSummeBetween.ThreadFinish And rfKontSummeBetween.AllDone = False Then
                FillKontoSummebetween(rfKontSummeBetween.dt)
                intCount += 1
                rfKontSummeBetween.AllDone = True
            End If
        End While

        ' Drops the worker objects once their tables are bound to the grids.
        rfKont = Nothing
        rfKontSumme = Nothing
        rfKontSummeBefore = Nothing
        rfKontSummeBetween = Nothing

    End Sub

    ''' <summary>
    ''' Binds the bookings table to grdKonto and sets localized headers, alignment and sorting.
    ''' Every column named here must be in the table: Columns(name) yields Nothing for an unknown
    ''' name, and reading .Index on it then throws.
    ''' </summary>
    Private Sub FillKonto(ByVal dt As DataTable)
        ' A missing table leaves the grid and the group box caption as they were.
        If IsNothing(dt) = False Then

            Dim styleRight As New DataGridViewCellStyle
            styleRight.Alignment = DataGridViewContentAlignment.MiddleRight

            With grdKonto
                .DataSource = dt
                ' Cells can only be opened for editing from code. A double-click opens
                ' Buchung_Edit instead.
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
                .ShowCellToolTips = True

                '# spaltenüberschriften
                .Columns(.Columns("tp_kurzbez").Index).HeaderText = ml.getML("grdKontoColumnTauschpartner")
                .Columns(.Columns("tp_bez1").Index).HeaderText = ml.getML("grdKontoColumnTP_bez1")
                .Columns(.Columns("tp_bez2").Index).HeaderText = ml.getML("grdKontoColumnTP_bez2")
                .Columns(.Columns("tp_strasse").Index).HeaderText = ml.getML("grdKontoColumnTP_strasse")
                .Columns(.Columns("tp_land").Index).HeaderText = ml.getML("grdKontoColumnTP_land")
                .Columns(.Columns("tp_plz").Index).HeaderText = ml.getML("grdKontoColumnTP_plz")
                .Columns(.Columns("tp_ort").Index).HeaderText = ml.getML("grdKontoColumnTP_ort")
                .Columns(.Columns("Eingang").Index).HeaderText = ml.getML("grdKontoColumnltinput")
                ' Quantity and factor columns share one right-aligned style so that numbers line
                ' up.
                .Columns(.Columns("Eingang").Index).DefaultCellStyle = styleRight
                .Columns(.Columns("Ausgang").Index).HeaderText = ml.getML("grdKontoColumnltoutput")
                .Columns(.Columns("Ausgang").Index).DefaultCellStyle = styleRight
                .Columns(.Columns("Eingang_multifaktor").Index).HeaderText = ml.getML("grdKontoColumnltfactor1")
                .Columns(.Columns("Eingang_multifaktor").Index).DefaultCellStyle = styleRight
                .Columns(.Columns("Ausgang_multifaktor").Index).HeaderText = ml.getML("grdKontoColumnltfactor2")
                .Columns(.Columns("Ausgang_multifaktor").Index).DefaultCellStyle = styleRight
                .Columns(.Columns("zeit").Index).HeaderText = ml.getML("grdKontoColumnDate")
                .Columns(.Columns("lt_kurzbez").Index).HeaderText = ml.getML("grdKontoColumnPalett")
                .Columns(.Columns("lt_bez1").Index).HeaderText = ml.getML("grdKontoColumnP_bez1")
                .Columns(.Columns("lt_bez2").Index).HeaderText = ml.getML("grdKontoColumnP_bez2")
                .Columns(.Columns("bemerkung").Index).HeaderText = ml.getML("grdKontoBemerkung")
                .Columns(.Columns("text").Index).HeaderText = ml.getML("grdKontoText")
                .Columns(.Columns("belegnr").Index).HeaderText = ml.getML("grdKontoBelegnr")
                'Caption für benutzerdefinierte Felder 
                Dim Caption As String = Database.SystemGetString("userfield1_name")
                .Columns(.Columns("userfield1").Index).HeaderText = IIf(Caption = "", ml.getML("userfield1"), Caption)
                Caption = Database.SystemGetString("userfield2_name")
                .Columns(.Columns("userfield2").Index).HeaderText = IIf(Caption = "", ml.getML("userfield2"), Caption)
                Caption = Database.SystemGetString("userfield3_name")
                .Columns(.Columns("userfield3").Index).HeaderText = IIf(Caption = "", ml.getML("userfield3"), Caption)
                .Columns(.Columns("edit_user").Index).HeaderText = ml.getML("grdKontoEditUser")
                .Columns(.Columns("edit_time").Index).HeaderText = ml.getML("grdKontoEditTime")
                .Columns(.Columns("create_user").Index).HeaderText = ml.getML("grdKontoCreateUser")
                .Columns(.Columns("create_time").Index).HeaderText = ml.getML("grdKontoCreateTime")

                .Columns(.Columns("lock").Index).HeaderText = ml.getML("grdKontoColumnLock")

                .Columns(.Columns("kopf_key").Index).HeaderText = ml.getML("grdKontoColumnBuchungNr")

                ' These four columns stay hidden because they only feed the green row colour in
                ' RowPostPaint and the validation text built in CellMouseEnter.
                .Columns(.Columns("valid_key").Index).Tag = "no_col_menu"
                .Columns(.Columns("valid_key").Index).Visible = False
                .Columns(.Columns("validated_create_user").Index).Tag = "no_col_menu"
                .Columns(.Columns("validated_create_user").Index).Visible = False
                .Columns(.Columns("validated_create_time").Index).Tag = "no_col_menu"
                .Columns(.Columns("validated_create_time").Index).Visible = False
                .Columns(.Columns("validated_bemerkung").Index).Tag = "no_col_menu"
                .Columns(.Columns("validated_bemerkung").Index).Visible = False

                ' zeit holds raw numeric timestamps, which CellFormatting turns into dates only
                ' for display, so the sort is chronological.
                .Sort(.Columns("zeit"), System.ComponentModel.ListSortDirection.Ascending)
                grd_SetColumnState(grdKonto)

                ' The caption shows the row count in brackets. With 12 rows it reads as the
                ' "konto" text followed by "[12 " and the "records" text. AllowUserToAddRows is
                ' False, so no new-row placeholder is counted.
                gb_konto.Text = String.Format(ml.getML("konto") + " [{0} {1}]", .Rows.Count, ml.getML("records"))

                .Refresh()
            End With
        End If

    End Sub

    ''' <summary>
    ''' Fills the total balance grid and captions its tab. With the end-date box checked, the
    ''' caption carries that date and a different icon.
    ''' </summary>
    Private Sub FillKontoSumme(ByVal dt As DataTable)
        If IsNothing(dt) = False Then

            If cb_bisdatum.Checked Then
                ' DateValue drops the time part, so CStr gives a date-only string (midnight prints
                ' without a time). That string is passed to ml.getML to place in the caption.
                tabSumgrids.TabPages("Summe").Text = ml.getML("SumTotalwithDate", CStr(DateValue(CStr(dtpbisdatum.Value))))
                tabSumgrids.TabPages("Summe").ImageKey = "calendar_after"
            Else
                tabSumgrids.TabPages("Summe").Text = ml.getML("SumTotal")
                tabSumgrids.TabPages("Summe").ImageKey = "calendar"
            End If

            '## Datagrid-Optik einrichten ##
            grdKontoSumme.DataSource = dt
            SetSumColumns(grdKontoSumme)

            grdKontoSumme.BackgroundImage = My.Resources.tip001_Deutsch

            ' Runs after binding and column setup, because the highlight reads the Bestand and
            ' minvalue cells of the bound rows.
            MarkiereUnterschritteneMeldebestandInKontoSumme()
        End If
    End Sub

    ''' <summary>
    ''' Fills the balance-before-start grid. Its tab page is added only here, so it shows only when
    ''' a table arrived.
    ''' </summary>
    Private Sub FillKontoSummebefore(ByVal dt As DataTable)
        If IsNothing(dt) = False Then
            tabSumgrids.TabPages.Add(Summebefore)
            tabSumgrids.TabPages("Summebefore").Text = ml.getML("SumBefore", CStr(DateValue(CStr(dtpabdatum.Value))))
            tabSumgrids.TabPages("Summebefore").ImageKey = "calendar_before"

            '## Datagrid-Optik einrichten ##
            grdKontosummebefore.DataSource = dt
            SetSumColumns(grdKontosummebefore)
        End If
    End Sub

    ''' <summary>
    ''' Fills the balance-between grid. The caption always names the start date and adds the end
    ''' date only when the end-date box is checked. The icon also differs between the two cases.
    ''' </summary>
    Private Sub FillKontoSummebetween(ByVal dt As DataTable)
        If IsNothing(dt) = False Then
            tabSumgrids.TabPages.Add(Summebetween)
            tabSumgrids.TabPages("Summebetween").Text = ml.getML("SumBetween") & " " & ml.getML("SumBetweenPrefixFROM", CStr(DateValue(CStr(dtpabdatum.Value))))
            If cb_bisdatum.Checked Then
                tabSumgrids.TabPages("Summebetween").Text &= " " & ml.getML("SumBetweenPrefixTO", CStr(DateValue(CStr(dtpbisdatum.Value))))
                tabSumgrids.TabPages("Summebetween").ImageKey = "calendar_between"
            Else
                tabSumgrids.TabPages("Summebetween").ImageKey = "calendar_next"
            End If

            '## Datagrid-Optik einrichten ##
            grdKontosummebetween.DataSource = dt
            SetSumColumns(grdKontosummebetween)
        End If
    End Sub

    ''' <summary>
    ''' Shared layout for the three balance grids. Eingang, Ausgang, Saldo, vEingang, vAusgang,
    ''' vSaldo and lt_kurzbez must be present in every sum table, while Bestand and minvalue are set
    ''' up only when the table has them.
    ''' </summary>
    Private Sub SetSumColumns(ByVal SumGrid As DataGridView)
        Dim styleRight As New DataGridViewCellStyle
        styleRight.Alignment = DataGridViewContentAlignment.MiddleRight

        With SumGrid
            ' ReadOnly is cleared so that BeginEdit in grdKontoSumme_CellEnter can open a cell.
            ' EditProgrammatically still stops users from starting edits themselves.
            .ReadOnly = False
            .EditMode = DataGridViewEditMode.EditProgrammatically
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = True
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = False
            .RowHeadersVisible = False

            '# spaltenüberschriften
            .Columns(.Columns("Eingang").Index).HeaderText = ml.getML("grdKontoColumnltinput")
            .Columns(.Columns("Eingang").Index).DefaultCellStyle = styleRight
            .Columns(.Columns("Ausgang").Index).HeaderText = ml.getML("grdKontoColumnltoutput")
            .Columns(.Columns("Ausgang").Index).DefaultCellStyle = styleRight
            .Columns(.Columns("Saldo").Index).HeaderText = ml.getML("grdKontoColumnltSum")
            .Columns(.Columns("Saldo").Index).DefaultCellStyle = styleRight

            .Columns(.Columns("vEingang").Index).HeaderText = ml.getML("grdKontoColumnltVinput")
            .Columns(.Columns("vEingang").Index).DefaultCellStyle = styleRight
            .Columns(.Columns("vAusgang").Index).HeaderText = ml.getML("grdKontoColumnltVoutput")
            .Columns(.Columns("vAusgang").Index).DefaultCellStyle = styleRight
            .Columns(.Columns("vSaldo").Index).HeaderText = ml.getML("grdKontoColumnltVSum")
            .Columns(.Columns("vSaldo").Index).DefaultCellStyle = styleRight

            .Columns(.Columns("lt_kurzbez").Index).HeaderText = ml.getML("grdKontoColumnPalett")

            If .Columns.Contains("Bestand") Then
                .Columns(.Columns("Bestand").Index).HeaderText = ml.getML("grdKontoColumnBestand")
                .Columns(.Columns("Bestand").Index).DefaultCellStyle = styleRight
            End If

            If .Columns.Contains("minvalue") Then
                .Columns(.Columns("minvalue").Index).HeaderText = ml.getML("grdKontoColumnMeldeBestand")
                .Columns(.Columns("minvalue").Index).DefaultCellStyle = styleRight
            End If

            grd_SetColumnState(SumGrid)
            .Refresh()
        End With
    End Sub

    ''' <summary>
    ''' Colours the Bestand cell red for each total-balance row whose stock has fallen to its alert
    ''' level. Rows with a positive alert level but enough stock get their colours cleared.
    ''' </summary>
    Private Sub MarkiereUnterschritteneMeldebestandInKontoSumme()
        If IsNothing(database) Then Exit Sub

        With grdKontoSumme
            ' Column names as the query spells them: Mono finds columns by name case-sensitively.
            If .Columns.Contains("Bestand") = False Then Exit Sub
            If .Columns.Contains("minvalue") = False Then Exit Sub
            If .Rows.Count <= 0 Then Exit Sub

            For i As Integer = 0 To .Rows.Count - 1
                ' Rows where either value is not numeric, such as DBNull, keep their current
                ' style.
                If IsNumeric(.Rows(i).Cells(.Columns("Bestand").Index).Value) And IsNumeric(.Rows(i).Cells(.Columns("minvalue").Index).Value) Then
                    ' CInt rounds halves to even, so 2.5 becomes 2 before the comparison.
                    Dim Bestand As Integer = CInt(.Rows(i).Cells(.Columns("Bestand").Index).Value)
                    Dim MinValue As Integer = CInt(.Rows(i).Cells(.Columns("minvalue").Index).Value)

                    ' An alert level of 0 or less turns the check off, and that row's style is
                    ' left as it is.
                    If MinValue > 0 Then
                        ' Bestand 5 and minvalue 5 give 0, which is below 1, so the cell turns
                        ' red. Bestand 6 and minvalue 5 give 1, so the cell's colours are reset to
                        ' the grid defaults.
                        If (Bestand - MinValue) < 1 Then
                            .Rows(i).Cells("bestand").Style.BackColor = Color.Red
                            .Rows(i).Cells("bestand").Style.SelectionBackColor = Color.Red
                            .Rows(i).Cells("bestand").Style.SelectionForeColor = Color.White
                        Else
                            .Rows(i).Cells("bestand").Style.BackColor = Nothing
                            .Rows(i).Cells("bestand").Style.SelectionBackColor = Nothing
                            .Rows(i).Cells("bestand").Style.SelectionForeColor = Nothing
                        End If
                    End If
                End If
            Next
        End With
    End Sub

#End Region

#Region "grdkonto - events"

    Private Sub grdKonto_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKonto.ColumnHeaderMouseClick
        ' e.X and e.Y are relative to the header cell, so adding the column's display rectangle
        ' origin gives grid coordinates for the menu. sender is late-bound as Object, and the same
        ' pattern is used for the three sum grids.
        If e.Button = Windows.Forms.MouseButtons.Right Then cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
    End Sub

    Private Sub grdKonto_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdKonto.CellDoubleClick
        Buchung_Edit()
    End Sub

    Private Sub grdKonto_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles grdKonto.CellFormatting
        ' These three columns hold numeric timestamps. Only the displayed value is replaced, and
        ' the bound data and the sort keep the raw number.
        If grdKonto.Columns(e.ColumnIndex).Name = "zeit" Or grdKonto.Columns(e.ColumnIndex).Name = "create_time" Or grdKonto.Columns(e.ColumnIndex).Name = "edit_time" Then
            ' DBNull and empty cells are shown unchanged, because CLng would fail on them.
            If Not e.Value Is Nothing AndAlso Not IsDBNull(e.Value) Then
                e.Value = GetDateFromTimestamp(CLng(e.Value))
            End If
        End If
    End Sub

    Private Sub grdKonto_RowPostPaint(ByVal sender As Object, ByVal e As DataGridViewRowPostPaintEventArgs) Handles grdKonto.RowPostPaint
        With grdKonto
            ' Locked rows get a lock icon drawn in the 35-pixel row header, 15 pixels in and 2
            ' pixels below the row's top.
            If .Rows(e.RowIndex).Cells(.Columns("lock").Index).Value = 1 Then
                e.Graphics.DrawImage(My.Resources.lock, 15, e.RowBounds.Y + 2)
            End If
            ' Validated rows get a pale green background through the row's default style. Nothing
            ' here resets it for rows where valid_key is 0.
            If .Rows(e.RowIndex).Cells(.Columns("valid_key").Index).Value <> 0 Then
                .Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.PaleGreen
            End If
        End With
    End Sub

    ''' <summary>
    ''' For a validated row, builds a text naming who validated it, when, and with what remark. It
    ''' places that text in a hidden label named "grdToolTip" on the form.
    ''' </summary>
    Private Sub grdKonto_CellMouseEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdKonto.CellMouseEnter
        Dim msg As String

        If IsNothing(Database) Then Exit Sub

        initRowstate(sender, e)

        With grdKonto
            ' Header cells report an index of -1 and carry no row data.
            If Not (e.RowIndex < 0 OrElse e.ColumnIndex < 0) Then
                If .Rows(e.RowIndex).Cells(.Columns("valid_key").Index).Value <> 0 Then
                    Dim txt1 As String = GetNullable(.Rows(e.RowIndex).Cells(.Columns("validated_create_user").Index).Value, "?")
                    Dim txt2 As String = GetDateFromTimestamp(GetNullable(.Rows(e.RowIndex).Cells(.Columns("validated_create_time").Index).Value, 0))
                    Dim txt3 As String = GetNullable(.Rows(e.RowIndex).Cells(.Columns("validated_bemerkung").Index).Value, "?")

                    ' The text has two lines: creator and time first, then the validation remark.
                    msg = ml.getML("creator") & "   " & txt1 & " / " & txt2 & vbNewLine & ml.getML("validatebemerkung") & "   " & txt3

                    Dim lbl As New Label
                    With lbl
                        .AutoSize = True
                        .BorderStyle = BorderStyle.FixedSingle
                        .Text = msg
                        .Name = "grdToolTip"
                        .Visible = False
                        .Parent = Me
                        Me.Controls.Add(lbl)
                    End With
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' A right click inside cells opens a different menu from the header menu and passes the full
    ''' event args.
    ''' </summary>
    Private Sub grdKonto_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKonto.CellMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid2_Open(sender, e)
        End If
    End Sub

#End Region

#Region "grdkontoSumme - events"

    Private Sub grdKontoSumme_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKontoSumme.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
    End Sub

    Private Sub grdKontoSummebefore_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKontosummebefore.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
    End Sub

    Private Sub grdKontoSummebetween_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdKontosummebetween.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
    End Sub

    ''' <summary>
    ''' In the total grid, draws a pencil-marked icon over every Bestand and minvalue cell, but only
    ''' while Database.mainkey is non-zero.
    ''' </summary>
    Private Sub grdKontoSumme_CellPainting(ByVal sender As Object, ByVal e As DataGridViewCellPaintingEventArgs) Handles grdKontoSumme.CellPainting
        If IsNothing(database) Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        If Database.mainkey = 0 Then Exit Sub

        ' Comparing in lower case matches the column whatever the spelling of its name.
        If grdKontoSumme.Columns(e.ColumnIndex).Name.ToLower = "bestand" Then
            ' The cell is fully painted first and the icon is drawn on top at a 2-pixel offset.
            ' Handled = True keeps the grid from painting over it again.
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(My.Resources.balance__pencil, e.CellBounds.X + 2, e.CellBounds.Y + 2)
            e.Handled = True
        End If

        If grdKontoSumme.Columns(e.ColumnIndex).Name.ToLower = "minvalue" Then
            e.Paint(e.CellBounds, DataGridViewPaintParts.All)
            e.Graphics.DrawImage(My.Resources.bell__pencil, e.CellBounds.X + 2, e.CellBounds.Y + 2)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Entering a Bestand or minvalue cell in the total grid remembers its current text and opens
    ''' it for editing straight away.
    ''' </summary>
    Private Sub grdKontoSumme_CellEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles grdKontoSumme.CellEnter

        If IsNothing(database) Then Exit Sub
        If e.RowIndex < 0 Then Exit Sub
        If Database.mainkey = 0 Then Exit Sub
        ' Both columns must exist, even to edit only one of them.
        If grdKontoSumme.Columns.Contains("Bestand") = False Or grdKontoSumme.Columns.Contains("minvalue") = False Then Exit Sub
        ' And binds tighter than Or. Entering Bestand always goes on, entering minvalue goes on
        ' only when that row's Bestand is numeric, and any other column exits.
        If Not (e.ColumnIndex = grdKontoSumme.Columns("Bestand").Index Or e.ColumnIndex = grdKontoSumme.Columns("minvalue").Index And IsNumeric(grdKontoSumme.Rows(e.RowIndex).Cells("Bestand").Value)) Then Exit Sub

        '## save old value for possible not editing ##

        If Not IsDBNull(grdKontoSumme.Item(e.ColumnIndex, e.RowIndex).Value) Then
            ' The previous value is stored as text, and a DBNull cell is stored as "", so a later
            ' step can compare it or restore it.
            OldNumValue = CStr(grdKontoSumme.Item(e.ColumnIndex, e.RowIndex).Value)
        Else
            OldNumValue = ""
        End If

        ' Bestandsanpassung/Meldebestand in den Edier-Modus bringen
        grdKontoSumme.BeginEdit(True)
    End Sub

#End Region

End Class

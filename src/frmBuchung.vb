''' <summary>
''' Edits one booking head, or a chain of two heads held in buchung(0) and buchung(1), with page
''' selecting the head on screen. Load reads the settings, sets up the userfields, the autonumber,
''' the bindings, the bewegungen grid and the lt combobox, all for buchung(page), so the caller must
''' fill buchung before showing the form. Chain forward copies page 0's bewegungen and the chosen
''' head fields into page 1, and chain back copies those fields back. OK saves pages 0 through page
''' and reports the result through BuchungDone and OpenDocumentAfterClose. Most handlers re-read
''' page and rebuild the grid and the combobox after each change.
''' </summary>
Public Class frmBuchung
    ''' <summary>
    ''' Two slots: index 0 is the first head, index 1 the chained head. Nothing in slot 1 means
    ''' there is no chain, which SwitchButtons, Autonum and MarkDiscreteTransactionInfo test for.
    ''' Load dereferences buchung(page) and buchung(0), so they must be set before the form loads.
    ''' </summary>
    Public buchung(1) As clsBuchung
    ''' <summary>
    ''' Index of the head shown; only the chain buttons change it, to 1 and back to 0.
    ''' </summary>
    Public page As Integer = 0
    ''' <summary>
    ''' Reset at the start of btn_ok_Click and set True only after a page has been saved without
    ''' error, so it stays False when OK is aborted or every save fails.
    ''' </summary>
    Public BuchungDone As Boolean = False
    ''' <summary>
    ''' Cleared on Load and set in btn_ok_Click only after a successful save with
    ''' cbopentransactdocuments checked; a flag for whoever opened the form.
    ''' </summary>
    Public OpenDocumentAfterClose As Boolean
    ''' <summary>
    ''' Loaded once in Load; every later userfield, doublecheck, chain and time rule reads from this
    ''' instance.
    ''' </summary>
    Private DBEinstellungen As New clsEinstellungenDB
    '-- Control status vars --
    Private CalendarOpen As Boolean = False
    '-- Images of transport-units --
    Private lt_images As DataTable
    '-- Head the input fields are bound to --
    Private BuchungSource As New BindingSource
#Region "Form Methods"
    ''' <summary>
    ''' The order matters: EnableFieldsForRevision runs before Autonum, so Autonum's Enabled setting
    ''' on the numbered field wins. Autonum runs before BindInputFieldsToBuchung, so the bound
    ''' controls show the generated number from the start.
    ''' </summary>
    Private Sub frmBuchung_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ml.Language_Set(Me)
        OpenDocumentAfterClose = False
        ' Must come before the loop, which reads userfield_active and userfield_name from these
        ' settings.
        DBEinstellungen.Load()
        '-- Userfields describing a transaction -- 
        Dim flp As FlowLayoutPanel
        ' Userfields are numbered 1 to 3 and their controls are found by built names, e.g. i = 2
        ' gives "lbluserfield2", "cbuserfield2" and "btnadduserlist_2". A control renamed in the
        ' designer makes Controls(...) return Nothing and the property access throw.
        For i As Integer = 1 To 3
            Dim isActive As Boolean = DBEinstellungen.userfield_active(i)
            '-- Set flowlayout panel --
            flp = gb_buchungsinfo.Controls("FlowLayoutPanel1")
            '-- Set controls --
            flp.Controls("lbluserfield" & i).Visible = isActive
            ' Inactive userfields hide their label, combobox and add button together.
            flp.Controls("cbuserfield" & i).Visible = isActive
            flp.Controls("btnadduserlist_" & i).Visible = isActive
            '-- Set text of field-labels --
            If isActive = True Then
                Dim tmpsUserfield As String = DBEinstellungen.userfield_name(i)
                ' An empty configured name falls back to the localized default text for
                ' "userfield" & i.
                If tmpsUserfield = "" Then tmpsUserfield = ml.getML("userfield" & i)
                flp.Controls("lbluserfield" & i).Text = tmpsUserfield
                '-- Fill comboboxes --
                Fill_Userfield(i, DBEinstellungen, flp.Controls("cbuserfield" & i), buchung(page).tp1.key, buchung(page).tp2.key)
            End If
        Next
        '-- Mono scales the fields but not the panels' widths, and sizes the panels without wrapping --
        FlowLayoutPanel2.MaximumSize = New Size(gb_bewegungen.Width + 6, 0)
        ' FlowLayoutPanel2 may grow 6 px wider than gb_bewegungen and FlowLayoutPanel1 must stay 8
        ' px narrower; a height of 0 leaves the height unlimited.
        FlowLayoutPanel1.MaximumSize = New Size(gb_bewegungen.Width - 8, 0)
        ' The minimum height is the preferred height at the capped width, so the panel keeps room
        ' for its contents once they wrap onto several rows.
        FlowLayoutPanel1.MinimumSize = New Size(FlowLayoutPanel1.MaximumSize.Width, FlowLayoutPanel1.GetPreferredSize(FlowLayoutPanel1.MaximumSize).Height)
        '-- Time control--
        dtpzeit.Enabled = Not DBEinstellungen.BuchungOhneZeit
        ' With BuchungOhneZeit both the time picker and its label are disabled;
        ' EnableFieldsForRevision keeps this rule.
        lbl_time.Enabled = Not DBEinstellungen.BuchungOhneZeit
        '-- Kopf-buttons --
        SwitchButtons()
        lbl_creatorinfo.Text = ""
        lbl_editorinfo.Text = ""
        ' A non-zero kopf_key is treated as a head already in the database. Only then are the
        ' creator and editor lines, the tp change buttons and the number in the title shown.
        If buchung(page).kopf_key <> 0 Then
            ' Shown as "user/time", e.g. creator name, a slash, then the create time.
            lbl_creatorinfo.Text = buchung(page).create_user & "/" & buchung(page).create_time
            lbl_editorinfo.Text = buchung(page).edit_user & "/" & buchung(page).edit_time
            btnchangetp1.Visible = True
            btnchangetp2.Visible = True
            '-- Display number of transaction --
            Me.Text = Me.Text & " [" & ml.getML("BuchungNr") & " " & buchung(page).kopf_key & "]"
        Else
            btnchangetp1.Visible = False
            btnchangetp2.Visible = False
        End If
        '-- Disable various fields during edit --
        EnableFieldsForRevision((IsValidatedBewegungIn() = False))
        '-- Autonum --
        Autonum()
        '-- Set TP1 && TP2 --
        FillTPs()
        '-- Bind field to properties --
        BindInputFieldsToBuchung()
        '-- Fill datagrid with bewegungsdata --
        grdBuchung_Fill()
        '-- Fill combobox with ladungstraegertypen --
        cbnewlt_fill()
        '-- Activate doublecheck for userdefined fields --
        ActivateDoubleCheckFields()
        '-- Mark discrete transactioninfos --
        MarkDiscreteTransactionInfo()
        '-- TransaktionsBeleg --
        cbpreviewtbeleg.Enabled = IIf(cbtbeleg.Checked = True, True, False)
        '-- Get Ltype Images from database --
        Dim sSQL As String = "SELECT image, key FROM ladungstraeger WHERE image NOTNULL AND image <> ''"
        ' Only ladungstraeger rows with a non-empty image are loaded, once per form;
        ' grdBuchung_CellMouseEnter looks them up by key.
        lt_images = mdlDatenbank.Database.DBSpecial.GetDataset(sSQL, False).Tables("table")
    End Sub
#End Region
#Region "Bind field to properties"
    Private Sub BindInputFieldsToBuchung()
        '-- Databindung Eingabefelder mit Klasse --
        ' The fields are bound once to BuchungSource; a page switch only hands it the other head.
        ' (Under Mono a cleared binding stays attached and writes into the old head.)
        BuchungSource.DataSource = buchung(page)
        ' The binding count of dtpdatum is the marker that all seven bindings already exist, so
        ' the bindings must always be added together in this block. DataSource is set above the
        ' guard, so a page switch still reaches the new head.
        If dtpdatum.DataBindings.Count > 0 Then Exit Sub
        '-- zeit --
        ' Both pickers bind to the same zeit property, one showing the date part and one the time
        ' part.
        dtpdatum.DataBindings.Add("Value", BuchungSource, "zeit", True, DataSourceUpdateMode.OnPropertyChanged)
        dtpzeit.DataBindings.Add("Value", BuchungSource, "zeit", True, DataSourceUpdateMode.OnPropertyChanged)
        '-- belegnr --
        tbbelegnr.DataBindings.Add("Text", BuchungSource, "belegnr", True, DataSourceUpdateMode.OnPropertyChanged)
        '-- text --
        tbtext.DataBindings.Add("Text", BuchungSource, "text", True, DataSourceUpdateMode.OnPropertyChanged)
        '-- userfield1 --
        cbuserfield1.DataBindings.Add("Text", BuchungSource, "userfield1", True, DataSourceUpdateMode.OnPropertyChanged)
        '-- userfield2 --
        cbuserfield2.DataBindings.Add("Text", BuchungSource, "userfield2", True, DataSourceUpdateMode.OnPropertyChanged)
        '-- userfield3 --
        cbuserfield3.DataBindings.Add("Text", BuchungSource, "userfield3", True, DataSourceUpdateMode.OnPropertyChanged)
    End Sub
#End Region
#Region "Discard editing  buchungInfo for validated transaction"
    ''' <summary>
    ''' enabled = False locks the head fields and the tp change buttons and paints their labels
    ''' PaleGreen, the color RowPostPaint uses for validated rows. Load passes Not
    ''' IsValidatedBewegungIn, so one validated bewegung locks the whole head.
    ''' </summary>
    Private Sub EnableFieldsForRevision(ByVal enabled As Boolean)
        '-- Farbe bestimmen --
        Dim bgColor As Color = IIf(enabled, System.Drawing.SystemColors.Control, Color.PaleGreen)
        '-- Field disabling --
        dtpdatum.Enabled = enabled
        ' Load has disabled the time for bookings without time; that stays.
        dtpzeit.Enabled = enabled And Not DBEinstellungen.BuchungOhneZeit
        tbbelegnr.Enabled = enabled
        tbtext.Enabled = enabled
        cbuserfield1.Enabled = enabled
        cbuserfield2.Enabled = enabled
        cbuserfield3.Enabled = enabled
        '-- Change TP disabling or enabling --
        btnchangetp1.Enabled = enabled
        btnchangetp2.Enabled = enabled
        '-- Text display --
        lbl_date.BackColor = bgColor
        lbl_time.BackColor = bgColor
        lbl_belegnr.BackColor = bgColor
        lbl_text.BackColor = bgColor
        lbluserfield1.BackColor = bgColor
        lbluserfield2.BackColor = bgColor
        lbluserfield3.BackColor = bgColor
    End Sub
    ''' <summary>
    ''' Returns True at the first bewegung of the shown head whose valid_key is above 0, and False
    ''' for an empty list or when none is validated.
    ''' </summary>
    Private Function IsValidatedBewegungIn() As Boolean
        '-- Check if at least one transport-unit of transaction is already validated --
        Dim Reply As Boolean = False
        For Each velem As clsBewegung In buchung(page).bewegungen
            If velem.valid_key > 0 Then
                Reply = True
                Exit For
            End If
        Next
        '-- Return --
        Return Reply
    End Function
#End Region
#Region "Switch in / back transaction-chain"
    ''' <summary>
    ''' Without a chain only OK and Exit are shown. In a chain, page 0 shows Forward and Exit but no
    ''' OK, and page 1 shows Back and OK. Saving a chain is therefore only possible from page 1,
    ''' where btn_ok_Click loops over both pages.
    ''' </summary>
    Private Sub SwitchButtons()
        '-- Disable / Enable transactionforward buttons for transaction-chain --
        If IsNothing(buchung(1)) Then
            btnchainback.Visible = False
            btnchainforward.Visible = False
            btnok.Visible = True
            btnexit.Visible = True
            Exit Sub
        End If
        Select Case page
            Case 0
                btnchainback.Visible = False
                btnchainforward.Visible = True
                btnok.Visible = False
                btnexit.Visible = True
            Case Else
                btnchainback.Visible = True
                btnchainforward.Visible = False
                btnok.Visible = True
                btnexit.Visible = False
        End Select
    End Sub
#End Region
#Region "Field double input check"
    ''' <summary>
    ''' Runs once from Load and only for a new head, so each checked setting attaches DoubleCheck to
    ''' its control's Validating event for the life of the form.
    ''' </summary>
    Private Sub ActivateDoubleCheckFields()
        '-- Activate double input control events for new transactions --
        If buchung(page).kopf_key <> 0 Then Exit Sub '-We don't want to check with existing documents ..
        For Each velem As clsTransactionInfo In DBEinstellungen.colTransactionInfosForDoublecheck
            Dim tview As clsEinstellungenDB.TransactionInfoFields
            If velem.Checked = True Then
                ' eName is converted to TransactionInfoFields; any value not listed in the Select
                ' gets no handler.
                tview = CType(velem.eName, clsEinstellungenDB.TransactionInfoFields)
                '----
                Select Case tview
                    Case clsEinstellungenDB.TransactionInfoFields.belegnr
                        AddHandler tbbelegnr.Validating, AddressOf DoubleCheck
                    Case clsEinstellungenDB.TransactionInfoFields.text
                        AddHandler tbtext.Validating, AddressOf DoubleCheck
                    Case clsEinstellungenDB.TransactionInfoFields.userfield1
                        AddHandler cbuserfield1.Validating, AddressOf DoubleCheck
                    Case clsEinstellungenDB.TransactionInfoFields.userfield2
                        AddHandler cbuserfield2.Validating, AddressOf DoubleCheck
                    Case clsEinstellungenDB.TransactionInfoFields.userfield3
                        AddHandler cbuserfield3.Validating, AddressOf DoubleCheck
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Informs only: e is plain EventArgs, so validation is not cancelled and the user may keep the
    ''' duplicate value.
    ''' </summary>
    Private Sub DoubleCheck(ByVal sender As System.Object, ByVal e As System.EventArgs)
        '-- Check if userfield already has been typed in --
        Dim sDBFieldname As String = sender.name.ToString.Substring(2)
        Dim sDBContent As String = sender.text.ToString
        ' The value goes through SQLConform; the count covers every stored head in bewegungen_kopf
        ' with that exact field value.
        Dim sSQL As String = "SELECT COUNT(" & sDBFieldname & ") FROM bewegungen_kopf WHERE " & sDBFieldname & " = '" & mdlDatenbank.SQLConform(sDBContent) & "'"
        '-- If it already has been found display message and return --
        If mdlDatenbank.Database.DBSpecial.GetDataset(sSQL, False).Tables("table").Rows(0).Item(0) > 0 Then
            MessageBox.Show(ml.getML("message033"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Returns Checked of the first chain setting whose ENUMName equals FieldName, e.g. "belegnr",
    ''' and False when no entry matches.
    ''' </summary>
    Private Function isFieldDistinct(ByVal FieldName As String) As Boolean
        '-- Check if the field that should be copied in chaintransactions (weitergeladen) --
        '-- Parameter:
        '--      1. FieldName: Field name to check for chain
        '-- Return:
        '--      True or False
        For Each velem As clsTransactionInfo In DBEinstellungen.colTransactionInfosForChainTransaction
            If FieldName = velem.ENUMName Then
                Return velem.Checked
            End If
        Next
        Return False
    End Function
#End Region
#Region "Autonumber"
    ''' <summary>
    ''' Runs only while buchung(0) is new, once per existing page, and gives the configured head
    ''' field the next number built from AutonumMask. Page 1 is skipped when that field is copied
    ''' along the chain, because CopyTransactionInfo then carries page 0's number over.
    ''' </summary>
    Private Sub Autonum()
        If buchung(0).kopf_key <> 0 Then Exit Sub
        For i As Integer = 0 To 1
            ' Without a chain slot 1 is Nothing, so only page 0 is numbered.
            If IsNothing(buchung(i)) Then Continue For
            Dim AutonumField As String = mdlDatenbank.Database.SystemGetString("AutonumField")
            ' Only a setting that names a member of AutonumFields turns numbering on; any other
            ' text leaves both pages unnumbered.
            If System.Enum.IsDefined(GetType(clsEinstellungenDB.AutonumFields), AutonumField) Then
                Dim AutonumRecord As clsEinstellungenDB.AutonumFields = System.Enum.Parse(GetType(clsEinstellungenDB.AutonumFields), AutonumField)
                '-- If the autonumfield is also distinct for chaintransactions and the page is greater than 0, return --
                If Me.isFieldDistinct(AutonumRecord.ToString) = True And i > 0 Then Exit For
                '-- Get next number --
                If AutonumRecord <> clsEinstellungenDB.AutonumFields.inactive Then
                    ' Starts at 1 when the stored next number is not numeric, e.g. empty.
                    Dim Num As Integer = 1
                    Dim nextNum As String = mdlDatenbank.Database.SystemGetString("AutonumNextNum")
                    If IsNumeric(nextNum) = True Then
                        Num = CType(nextNum, Integer)
                    End If
                    '-- Get mask --
                    Dim strMask As String = mdlDatenbank.Database.SystemGetString("AutonumMask")
                    '-- If empty then set mask to "#" --
                    If strMask = "" Then
                        strMask = "#"
                    End If
                    '-- Format output numm --
                    Dim bAutonumFormatted As Boolean = False
                    ' Each run of consecutive '#' becomes Num padded with zeros to the run's
                    ' length. Example: mask "R-###", Num 7: the run starts at index 2 and z grows
                    ' to 3, so "###" is replaced by "007", giving "R-007". A longer number is not
                    ' cut, e.g. 1234 fills "###" as "1234".
                    While strMask.Contains("#")
                        Dim iIndex As Integer = strMask.IndexOf("#")
                        Dim z As Integer = 1
                        While iIndex + z < strMask.Length
                            ' The count of 1 makes IndexOf test just the one character at iIndex +
                            ' z; it returns -1 there when that character is not '#', which ends
                            ' the run.
                            If strMask.IndexOf("#", iIndex + z, 1) <= 0 Then Exit While
                            z += 1
                        End While
                        Dim sRepl1 As String = StrDup(z, "#")
                        Dim srepl2 As String = Format(Num, StrDup(z, "0"))
                        strMask = strMask.Replace(sRepl1, srepl2)
                        bAutonumFormatted = True
                    End While
                    '-- If any replacement had been done --
                    If bAutonumFormatted = True Then mdlDatenbank.Database.SystemSet("AutonumNextNum", CStr(Num + 1), Nothing)
                    '-- Apply to section of record --
                    Select Case AutonumRecord
                        Case clsEinstellungenDB.AutonumFields.belegnr
                            tbbelegnr.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).belegnr = strMask
                        Case clsEinstellungenDB.AutonumFields.text
                            tbtext.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).text = strMask
                        Case clsEinstellungenDB.AutonumFields.userfield1
                            cbuserfield1.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).userfield1 = strMask
                        Case clsEinstellungenDB.AutonumFields.userfield2
                            cbuserfield2.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).userfield2 = strMask
                        Case clsEinstellungenDB.AutonumFields.userfield3
                            cbuserfield3.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).userfield3 = strMask
                        Case Else
                            tbbelegnr.Enabled = IIf(mdlDatenbank.Database.SystemGetString("AutonumEditable") = "1", True, False)
                            buchung(i).belegnr = strMask
                    End Select
                End If
            End If
        Next
    End Sub
#End Region
#Region "Datagrid"
    ''' <summary>
    ''' Rebuilds all columns on every call and binds the grid to the shown head's bewegungen. It is
    ''' called after every change to that list or to page. AutoGenerateColumns is off, so only the
    ''' columns below appear.
    ''' </summary>
    Private Sub grdBuchung_Fill()
        With grdBuchung
            '-- Clear grid --
            .RowHeadersVisible = False
            .Columns.Clear()
            '-- Set readonly properties --
            .AllowUserToAddRows = False
            .AllowUserToDeleteRows = False
            .AllowUserToOrderColumns = False
            .AllowUserToResizeColumns = True
            .AllowUserToResizeRows = False
            .MultiSelect = False
            '-- Set datasource --
            .AutoGenerateColumns = False
            ' Columns are cleared above and added below, so the grid always matches buchung(page)
            ' and keeps no columns from an earlier page.
            .DataSource = buchung(page).bewegungen
            '-- Columns --
            Dim dataColumn As DataGridViewColumn
            '-- lt_key --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "lt_key"
            dataColumn.Name = "lt_key"
            ' tp1ltmulti and tp2ltmulti are the only columns added without the "no_col_menu" tag.
            dataColumn.Tag = "no_col_menu"
            .Columns.Add(dataColumn)
            '-- bewegung_key --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "bewegung_key"
            dataColumn.Name = "bewegung_key"
            dataColumn.Tag = "no_col_menu"
            .Columns.Add(dataColumn)
            '-- valid_key --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "valid_key"
            dataColumn.Name = "valid_key"
            dataColumn.Tag = "no_col_menu"
            .Columns.Add(dataColumn)
            '-- kurzbez_lt --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "kurzbez_lt"
            ' Bound to kurzbez_lt but named "palett"; the paint, double-click and hover handlers
            ' find the column by this name.
            dataColumn.Name = "palett"
            dataColumn.Tag = "no_col_menu"
            dataColumn.HeaderText = ml.getML("palett")
            ' grdBuchung_CellEnter skips read-only cells with a Tab.
            dataColumn.ReadOnly = True
            dataColumn.Width = 85
            .Columns.Add(dataColumn)
            '-- tp1_lt --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "tp1_lt"
            dataColumn.Name = "tp1lt"
            dataColumn.Tag = "no_col_menu"
            dataColumn.HeaderText = ml.getML("tp1lt")
            dataColumn.Width = 95
            .Columns.Add(dataColumn)
            '-- tp1_lt_multi --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "tp1_lt_multi"
            dataColumn.Name = "tp1ltmulti"
            dataColumn.HeaderText = ml.getML("tp1ltmulti")
            dataColumn.Width = 65
            .Columns.Add(dataColumn)
            '-- tp2_lt --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "tp2_lt"
            dataColumn.Name = "tp2lt"
            dataColumn.Tag = "no_col_menu"
            dataColumn.HeaderText = ml.getML("tp2lt")
            dataColumn.Width = 95
            .Columns.Add(dataColumn)
            '-- tp2_lt_multi --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "tp2_lt_multi"
            dataColumn.Name = "tp2ltmulti"
            dataColumn.HeaderText = ml.getML("tp2ltmulti")
            dataColumn.Width = 65
            .Columns.Add(dataColumn)
            '-- comment --
            dataColumn = New DataGridViewTextBoxColumn
            dataColumn.DataPropertyName = "bemerkung"
            dataColumn.Name = "comment"
            dataColumn.Tag = "no_col_menu"
            dataColumn.HeaderText = ml.getML("comment")
            dataColumn.Width = 110
            .Columns.Add(dataColumn)
            '-- Disable visibility of unneccessary columns --
            .Columns(.Columns("lt_key").Index).Visible = False
            .Columns(.Columns("bewegung_key").Index).Visible = False
            .Columns(.Columns("valid_key").Index).Visible = False
        End With
        ' Called after the columns exist, since it works on the finished column set.
        Allgemein.grd_SetColumnState(grdBuchung)
    End Sub
#End Region
#Region "Combobox newlt"
    ''' <summary>
    ''' Lists ladungstraeger with killed = 0, sorted by kurzbez. When multiple lt are not allowed,
    ''' lt already in the shown head are left out, e.g. keys 3 and 8 give "AND key NOT IN (3,8)". An
    ''' empty bewegungen list adds no condition.
    ''' </summary>
    Private Sub cbnewlt_fill()
        '-- Fill combobox with ladungstraegertypen
        '-- SQL-String
        Dim strSQL As String = ""
        '-- Where condition --
        Dim strWhere As String = ""
        '-- Check if several transport-units are allowed --
        If DBEinstellungen.BuchungAllowMultiLT = False Then
            '-- No multiple entries --
            Dim strLTKeysToExclude As String = ""
            For Each velem As clsBewegung In buchung(page).bewegungen
                If strLTKeysToExclude <> "" Then strLTKeysToExclude &= ","
                strLTKeysToExclude &= velem.lt_key
            Next
            If strLTKeysToExclude <> "" Then strWhere = "AND key NOT IN (" & strLTKeysToExclude & ")"
        End If
        strSQL = "SELECT kurzbez, key FROM ladungstraeger WHERE killed = 0 " & strWhere & " ORDER BY kurzbez"
        '-- Fill combobox
        RemoveHandler cbnewlt.SelectedValueChanged, AddressOf cbnewlt_SelectedValueChanged
        cbnewlt.DataSource = mdlDatenbank.Database.DBSpecial.GetDataset(strSQL, False).Tables("table")
        cbnewlt.ValueMember = "key"
        cbnewlt.DisplayMember = "kurzbez"
        cbnewlt.SelectedIndex = -1
        AddHandler cbnewlt.SelectedValueChanged, AddressOf cbnewlt_SelectedValueChanged
    End Sub
#End Region
#Region "Controls"
    ''' <summary>
    ''' Moves on with a Tab when the entered cell is read-only or its row has a non-zero valid_key.
    ''' This keeps keyboard editing out of validated rows and the palett column.
    ''' </summary>
    Private Sub grdBuchung_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBuchung.CellEnter
        '-- If you enter a readonly cell tab right to the next --
        If CType(sender, DataGridView).Rows(e.RowIndex).Cells(e.ColumnIndex).ReadOnly = True Or _
        (Not IsNothing(grdBuchung.Columns("valid_key")) AndAlso grdBuchung.Rows(e.RowIndex).Cells(grdBuchung.Columns("valid_key").Index).Value <> 0) Then
            SendKeys.Send("{TAB}")
        End If
    End Sub
    Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Saves pages 0 through page in order: page 0 alone without a chain, both pages from page 1 of
    ''' a chain. If the user answers No to deleting an emptied head, the method returns without
    ''' closing, and pages saved earlier in the loop stay saved. A failed save shows message002, but
    ''' the loop goes on and the form still closes.
    ''' </summary>
    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        '-----------------------------------------------------------------
        '-- Reset BuchungDone --
        BuchungDone = False
        '-- Store transactions in database --
        For i As Integer = 0 To page
            Dim save As Boolean = False
            ' An empty head that was never stored is skipped. An empty stored head is saved only
            ' after the user confirms message019.
            If buchung(i).IsThereAnyBewegung = False Then
                '-- There are no bewegungen in transaction, transaction will not be saved in db --
                If buchung(i).kopf_key <> 0 Then
                    '-- However if it has been in db then ask user if it should be deleted --
                    If MessageBox.Show(ml.getML("message019"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                        Exit Sub
                    Else
                        '-- Transaction was deleted by user --
                        save = True
                    End If
                Else
                    '-- Transaction is empty and was even not stored before --
                    save = False
                End If
            Else
                '-- Transaction will be saved in db --
                save = True
            End If
            '-- Save in db --
            If save = True Then
                Me.Cursor = Cursors.WaitCursor
                ' The wait cursor covers only UpdateComplete and is reset to the arrow afterwards,
                ' whatever the result.
                Dim success As Boolean = buchung(i).UpdateComplete
                Me.Cursor = Cursors.Arrow
                '-- Display message if an error occured when updating --
                If success = False Then
                    MessageBox.Show(ml.getML("message002"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    '-- Print transaction document if requested --
                    If cbtbeleg.CheckState = CheckState.Checked Then
                        '-- Work out the ltkeys --
                        Dim ltkeys As String = ""
                        ' Builds a comma list of the page's lt_key values, e.g. "3,8", for the
                        ' report call.
                        For Each velem As clsBewegung In buchung(i).bewegungen
                            If ltkeys <> "" Then ltkeys &= ","
                            ltkeys &= velem.lt_key
                        Next
                        '-- Create report --
                        mdlAuswertung.MakeAuswertung(buchung(i).tp1.key, buchung(i).tp2.key, ltkeys, 0, 0, True, _
                        "", "", "", "", "", "", buchung(i).kopf_key, False, My.Settings.standardtbeleg, cbpreviewtbeleg.Checked, mdlDatenbank.DBBenutzer)
                    End If
                    ' Set for each successfully saved page, so one success is enough to report the
                    ' booking as done.
                    BuchungDone = True
                    '-- Check if we should open transaction-documents after closing form --
                    If cbopentransactdocuments.CheckState = System.Windows.Forms.CheckState.Checked Then
                        OpenDocumentAfterClose = True
                    End If
                End If
            End If
        Next
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each selection adds one bewegung with the chosen key and the fixed literals shown, then
    ''' rebuilds the grid and refills the combobox. Without BuchungAllowMultiLT the refill leaves
    ''' the chosen lt out of the list.
    ''' </summary>
    Private Sub cbnewlt_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbnewlt.SelectedValueChanged
        '-- Klasse: Ldtr. hinzufügen --
        buchung(page).AddBewegung(0, cbnewlt.SelectedValue, 0, 1, 0, 1, "", 0)
        '-- Datagrid aktualisieren --
        grdBuchung_Fill()
        '-- Combobox aktualisieren --
        cbnewlt_fill()
    End Sub
    ''' <summary>
    ''' Handling this event replaces the grid's own error dialog with message005.
    ''' </summary>
    Private Sub grdBuchung_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles grdBuchung.DataError
        MessageBox.Show(ml.getML("message005"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        e.Cancel = False
    End Sub
#End Region
#Region "TPs"
    Private Sub btnchangetp1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchangetp1.Click
        ChangeTP(1)
    End Sub
    Private Sub btnchangetp2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchangetp2.Click
        ChangeTP(2)
    End Sub
    ''' <summary>
    ''' Hands frmTPchange both current tp keys and the TPGruppen setting, then shows it modally. On
    ''' OK, tp1 or tp2 of the shown head is reloaded from the chosen key and the labels are
    ''' refreshed.
    ''' </summary>
    Private Sub ChangeTP(ByVal TPNumber As Integer)
        frmTPchange.FormTitle = ml.getML("BuchungTPchange", CStr(TPNumber))
        '-- Disable TPs being that in transaction --
        frmTPchange.TPKey_forbidden_1 = buchung(page).tp1.key
        frmTPchange.TPKey_forbidden_2 = buchung(page).tp2.key
        '-- Disable TPGruppe which are indicated to be disabled --
        frmTPchange.TPGruppen = DBEinstellungen.TPGruppen
        '----
        frmTPchange.ShowDialog(Me)
        If frmTPchange.DialogResult = Windows.Forms.DialogResult.OK Then
            '-- If selection is not canceled overwrite TP --
            Select Case TPNumber
                Case 1
                    buchung(page).tp1.Load(frmTPchange.TPKey)
                Case 2
                    buchung(page).tp2.Load(frmTPchange.TPKey)
            End Select
            FillTPs()
        End If
        ' Setting the default instance to Nothing disposes it, so the next ChangeTP works on a
        ' fresh form.
        frmTPchange = Nothing
    End Sub
    Private Sub FillTPs()
        ' Each label shows kurzbez, bez1 and bez2 on separate lines, then a blank line, then "land
        ' plz ort".
        lblTP1.Text = buchung(page).tp1.kurzbez & ControlChars.NewLine & _
        buchung(page).tp1.bez1 & ControlChars.NewLine & _
        buchung(page).tp1.bez2 & ControlChars.NewLine & _
        ControlChars.NewLine & _
        buchung(page).tp1.land & " " & buchung(page).tp1.plz & " " & buchung(page).tp1.ort

        lblTP2.Text = buchung(page).tp2.kurzbez & ControlChars.NewLine & _
            buchung(page).tp2.bez1 & ControlChars.NewLine & _
            buchung(page).tp2.bez2 & ControlChars.NewLine & _
            ControlChars.NewLine & _
            buchung(page).tp2.land & " " & buchung(page).tp2.plz & " " & buchung(page).tp2.ort
    End Sub
#End Region
#Region "Userfield entries"
    ''' <summary>
    ''' Acts only for an active userfield filled from a userlist; for any other userfield the button
    ''' keeps its current state. The add button is disabled when the text is blank or exactly
    ''' matches the "value" column of an existing item, and enabled otherwise.
    ''' </summary>
    Public Sub SetAddUserlistButtonState(ByVal UserfieldNo As Integer, ByVal sender As Object)
        Dim btnEnabled As Boolean = True
        '-- If userfield active and userfield fillmethod it userlist check if humanized control can be enabled --
        If DBEinstellungen.userfield_active(UserfieldNo) = True AndAlso _
            DBEinstellungen.userfield_filltype(UserfieldNo) = clsEinstellungenDB.UserfieldFillTypes.Userlist Then
            '-- Get controls --
            Dim control_cb As System.Windows.Forms.ComboBox = CType(sender, System.Windows.Forms.ComboBox)
            Dim control_btn As System.Windows.Forms.Button = gb_buchungsinfo.Controls("FlowLayoutPanel1").Controls("btnadduserlist_" & UserfieldNo)
            '-- If current value in combobox is string empty disable btn --
            If control_cb.Text.Trim = "" Then
                control_btn.Enabled = False
                Exit Sub
            End If
            '-- Check humanization state --
            For Each velem As System.Data.DataRowView In control_cb.Items
                If velem.Row.Item("value").ToString = control_cb.Text Then
                    control_btn.Enabled = False
                    Exit Sub
                End If
            Next
            '-- If value not found enable btn --
            control_btn.Enabled = True
        End If
    End Sub
    Private Sub btnadduserlist_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadduserlist_1.Click
        AddValueToUserlist(1, cbuserfield1.Text)
    End Sub
    Private Sub btnadduserlist_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadduserlist_2.Click
        AddValueToUserlist(2, cbuserfield2.Text)
    End Sub
    Private Sub btnadduserlist_3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadduserlist_3.Click
        AddValueToUserlist(3, cbuserfield3.Text)
    End Sub
    ''' <summary>
    ''' Writes the typed text as one new entry of the userfield's list, refills that combobox, and
    ''' disables the add button, since the value is now in the list.
    ''' </summary>
    Private Sub AddValueToUserlist(ByVal UserfieldNo As Integer, ByVal Value As String)
        '-- Create new userlist --
        Dim newUserlist As New clsUserlist(UserfieldNo)
        '-- Create new userlistdata --
        Dim newmem As New clsUserlistData
        newmem.value = Value
        ' Flagged as changed before WriteToDB is called on the new list.
        newmem.changed = True
        newUserlist.AddData(newmem)
        newUserlist.WriteToDB()
        newmem = Nothing
        '-- Refill cbuserfield--
        Dim flayoutp As FlowLayoutPanel = gb_buchungsinfo.Controls("FlowLayoutPanel1")
        Allgemein.Fill_Userfield(UserfieldNo, DBEinstellungen, flayoutp.Controls("cbuserfield" & UserfieldNo), buchung(page).tp1.key, buchung(page).tp2.key)
        '-- Disable btnadduserlist --
        CType(gb_buchungsinfo.Controls("FlowLayoutPanel1").Controls("btnadduserlist_" & UserfieldNo), System.Windows.Forms.Button).Enabled = False
    End Sub
    ''' <summary>
    ''' Runs on every Validating; for fields with doublecheck enabled, DoubleCheck runs on the same
    ''' event too.
    ''' </summary>
    Private Sub cbuserfield1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbuserfield1.Validating
        SetAddUserlistButtonState(1, sender)
    End Sub
    Private Sub cbuserfield2_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbuserfield2.Validating
        SetAddUserlistButtonState(2, sender)
    End Sub
    Private Sub cbuserfield3_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cbuserfield3.Validating
        SetAddUserlistButtonState(3, sender)
    End Sub
#End Region
#Region "Date"
    ''' <summary>
    ''' Both pickers mirror each other. Setting dtpzeit fires its handler, which writes the same
    ''' value back; a DateTimePicker raises ValueChanged only for a different value, so this does
    ''' not loop.
    ''' </summary>
    Private Sub dtpdatum_ValueChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles dtpdatum.ValueChanged
        ' Both pickers show zeit, so each takes the other's new value (Mono doesn't refresh a
        ' binding when another one changed the property).
        dtpzeit.Value = dtpdatum.Value
        ' While the dropdown calendar is open, DatePartJump is not run for dtpdatum; DropDown and
        ' CloseUp keep CalendarOpen up to date.
        If CalendarOpen = True Then Exit Sub
        DatePartJump(dtpdatum)
    End Sub
    Private Sub dtpzeit_ValueChanged(ByVal sender As System.Object, ByVal e As EventArgs) Handles dtpzeit.ValueChanged
        dtpdatum.Value = dtpzeit.Value
        DatePartJump(dtpzeit)
    End Sub
#End Region
#Region "Chainback - Chainforward Button"
    ''' <summary>
    ''' Switches to page 1. Only on the first click for this form are page 0's bewegungen copied
    ''' into page 1, with each row's tp2_lt pair passed before its tp1_lt pair. Later clicks keep
    ''' page 1's own list. The chosen head fields are copied on every click, before rebinding and
    ''' refreshing.
    ''' </summary>
    Private Sub btnchainforward_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchainforward.Click
        ' A Static local in an instance method keeps its value across clicks for this form
        ' instance.
        Static Firstcall As Boolean = True
        page = 1
        SwitchButtons()
        '-- Create bewegungen --
        If Firstcall Then
            For Each velem As clsBewegung In buchung(0).bewegungen
                buchung(1).AddBewegung(0, velem.lt_key, velem.tp2_lt, velem.tp2_lt_multi, velem.tp1_lt, velem.tp1_lt_multi, "", 0)
            Next
        End If
        '-- Copy current userdefined fields --
        CopyTransactionInfo(0, 1)
        '-- Set tps --
        Call FillTPs()
        '-- Databindung Eingabefelder mit Klasse --
        BindInputFieldsToBuchung()
        '-- Datagrid aktualisieren --
        grdBuchung_Fill()
        '-- Combobox aktualisieren --
        cbnewlt_fill()
        '-- Set visibility of add button --
        Firstcall = False
        ' The bound userfield texts may have changed with the page, so each add button is
        ' reevaluated.
        SetAddUserlistButtonState(1, cbuserfield1)
        SetAddUserlistButtonState(2, cbuserfield2)
        SetAddUserlistButtonState(3, cbuserfield3)
    End Sub
    ''' <summary>
    ''' Puts a lock image on the labels of head fields that are copied along the chain; without a
    ''' chain it does nothing.
    ''' </summary>
    Private Sub MarkDiscreteTransactionInfo()
        '-- Method marks fields with a lock
        '-- Only when chaintransaction
        If IsNothing(buchung(1)) Then Exit Sub
        '-- Prüfen welche Felder als ein Belegkopf angezeigt werden und ein Symbol erhalten --
        For Each velem As clsTransactionInfo In DBEinstellungen.colTransactionInfosForChainTransaction
            If velem.Checked = True Then
                '-- Felder werden nicht kopiert und markiert -> Bekommt Symbol
                Dim tview As clsEinstellungenDB.TransactionDiscreteInfoFields = velem.eName
                Dim SingleLabel As Label = Nothing
                '----
                Select Case tview
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.tdate
                        SingleLabel = lbl_date
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.ttime
                        SingleLabel = lbl_time
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.belegnr
                        SingleLabel = Me.lbl_belegnr
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.text
                        SingleLabel = Me.lbl_text
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield1
                        SingleLabel = Me.lbluserfield1
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield2
                        SingleLabel = Me.lbluserfield2
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield3
                        SingleLabel = Me.lbluserfield3
                End Select
                '----
                SingleLabel.Image = My.Resources.lock__pencil
                SingleLabel.ImageAlign = ContentAlignment.MiddleRight
            End If
        Next
    End Sub
    ''' <summary>
    ''' Copies each checked head field from SourcePage to TargetPage. zeit is rebuilt from the
    ''' target's value to the second, and tdate takes the source's date part while ttime takes its
    ''' time part. zeit is always assigned at the end, so even with neither checked the target loses
    ''' its fractional seconds.
    ''' </summary>
    Private Sub CopyTransactionInfo(ByVal SourcePage As Integer, ByVal TargetPage As Integer)
        '-- Copy userdefined fields from page to page --
        Dim DateTrans As DateTime = New Date(buchung(TargetPage).zeit.Year, buchung(TargetPage).zeit.Month, buchung(TargetPage).zeit.Day, buchung(TargetPage).zeit.Hour, buchung(TargetPage).zeit.Minute, buchung(TargetPage).zeit.Second)
        '----..
        For Each velem As clsTransactionInfo In DBEinstellungen.colTransactionInfosForChainTransaction
            If velem.Checked = True Then
                Dim tview As clsEinstellungenDB.TransactionDiscreteInfoFields = velem.eName
                '----
                Select Case tview
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.tdate
                        DateTrans = New Date(buchung(SourcePage).zeit.Year, buchung(SourcePage).zeit.Month, buchung(SourcePage).zeit.Day, DateTrans.Hour, DateTrans.Minute, DateTrans.Second)
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.ttime
                        DateTrans = New Date(DateTrans.Year, DateTrans.Month, DateTrans.Day, buchung(SourcePage).zeit.Hour, buchung(SourcePage).zeit.Minute, buchung(SourcePage).zeit.Second)
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.belegnr
                        buchung(TargetPage).belegnr = buchung(SourcePage).belegnr
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.text
                        buchung(TargetPage).text = buchung(SourcePage).text
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield1
                        buchung(TargetPage).userfield1 = buchung(SourcePage).userfield1
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield2
                        buchung(TargetPage).userfield2 = buchung(SourcePage).userfield2
                    Case clsEinstellungenDB.TransactionDiscreteInfoFields.userfield3
                        buchung(TargetPage).userfield3 = buchung(SourcePage).userfield3
                End Select
            End If
        Next
        '-- Done copying for all active fields, set date --
        buchung(TargetPage).zeit = DateTrans
    End Sub
    ''' <summary>
    ''' Switches back to page 0 and copies the checked fields from page 1, so edits made there reach
    ''' page 0. Bewegungen are not copied back.
    ''' </summary>
    Private Sub btnchainback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnchainback.Click
        page = 0
        SwitchButtons()
        '-- Copy userdefined fields --
        CopyTransactionInfo(1, 0)

        '-- Set tps --
        Call FillTPs()
        '-- Databindung Eingabefelder mit Klasse --
        BindInputFieldsToBuchung()
        grdBuchung_Fill()
        '-- Combobox aktualisieren --
        cbnewlt_fill()
        '-- Set visibility of add button --
        SetAddUserlistButtonState(1, cbuserfield1)
        SetAddUserlistButtonState(2, cbuserfield2)
        SetAddUserlistButtonState(3, cbuserfield3)
    End Sub
#End Region
#Region "Calendar dropdown visible"
    ''' <summary>
    ''' Clears the flag that dtpdatum_ValueChanged checks once the calendar closes.
    ''' </summary>
    Private Sub dtpdatum_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpdatum.CloseUp
        CalendarOpen = False
    End Sub
    Private Sub dtpdatum_DropDown(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpdatum.DropDown
        CalendarOpen = True
    End Sub
#End Region
#Region "GridHeader Click"
    ''' <summary>
    ''' Only right clicks open the menu. The column's display rectangle plus the click offset inside
    ''' the header cell gives the point in grid coordinates.
    ''' </summary>
    Private Sub grdBuchung_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As DataGridViewCellMouseEventArgs) Handles grdBuchung.ColumnHeaderMouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
        End If
    End Sub
#End Region
#Region "CheckState Tbeleg Checkbox"
    ''' <summary>
    ''' The preview option only makes sense with a document, so it follows cbtbeleg here and in
    ''' Load.
    ''' </summary>
    Private Sub cbtbeleg_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbtbeleg.CheckedChanged
        cbpreviewtbeleg.Enabled = IIf(cbtbeleg.Checked = True, True, False)
    End Sub
#End Region
#Region "Paint palett-column in datagrid"
    ''' <summary>
    ''' Draws a bin image 20 px from the right edge and 2 px from the top of each palett cell. This
    ''' happens only when the grid has more than one row and the row's valid_key is 0, the same rule
    ''' under which grdBuchung_MouseDoubleClick removes a row. e.Paint draws the normal cell first,
    ''' and Handled stops the default painting from covering the image.
    ''' </summary>
    Private Sub grdBuchung_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles grdBuchung.CellPainting
        '-- Draw remove icon into the palett column --
        If grdBuchung.Columns(e.ColumnIndex).Name.ToLower = "palett" Then
            If e.RowIndex >= 0 Then
                If grdBuchung.RowCount > 1 Then '-- Only show remove icon on Rowcount > 1
                    If grdBuchung.Rows(e.RowIndex).Cells(grdBuchung.Columns("valid_key").Index).Value = 0 Then '-- Only show icon if unvalidated --
                        e.Paint(e.CellBounds, DataGridViewPaintParts.All)
                        e.Graphics.DrawImage(My.Resources.bin, e.CellBounds.X + e.CellBounds.Width - 20, e.CellBounds.Y + 2)
                        e.Handled = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Double-clicking the palett cell of an unvalidated row removes its bound bewegung from the
    ''' shown head, unless it is the only row. It then rebuilds the grid and combobox and disposes
    ''' the hover picture.
    ''' </summary>
    Private Sub grdBuchung_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles grdBuchung.MouseDoubleClick
        ' HitTest returns -1 for the row outside the data rows, e.g. on the column header, so
        ' nothing is removed there.
        Dim iRowIndex As Integer = grdBuchung.HitTest(e.X, e.Y).RowIndex
        Dim iColIndex As Integer = grdBuchung.HitTest(e.X, e.Y).ColumnIndex
        If iRowIndex >= 0 Then
            If grdBuchung.Columns(iColIndex).Name = "palett" And grdBuchung.RowCount > 1 Then '-- Only remove on Rowcount > 1
                If grdBuchung.Rows(iRowIndex).Cells(grdBuchung.Columns("valid_key").Index).Value = 0 Then '-- Only remove if unvalidated --
                    '-- Remove row --
                    buchung(page).RemoveBewegung(grdBuchung.Rows(iRowIndex).DataBoundItem)
                    grdBuchung_Fill()
                    '-- Refill the newlt --
                    cbnewlt_fill()
                    '-- Dispose of the image preview --
                    If Not IsNothing(Me.Controls("ltpic")) Then Me.Controls("ltpic").Dispose()
                End If
            End If
        End If
    End Sub
#Region "Hover and show image of ltype"
    ''' <summary>
    ''' On entering a palett cell, finds the image row whose key equals the row's lt_key. Only an
    ''' exact single match is used. The base64 text is decoded to bytes, turned into an Image, and
    ''' put into a hidden picture box named "ltpic", which the move and leave handlers look up by
    ''' that name.
    ''' </summary>
    Private Sub grdBuchung_CellMouseEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBuchung.CellMouseEnter
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = grdBuchung.Columns("palett").Index Then
            If Not IsNothing(lt_images) AndAlso lt_images.Rows.Count <> 0 Then
                Dim rows As DataRow() = lt_images.Select("key = " & grdBuchung.Item("lt_key", e.RowIndex).Value)
                If rows.Length = 1 Then
                    Dim Converter As New ImageConverter
                    Dim ltpic As New PictureBox
                    ltpic.Image = DirectCast(Converter.ConvertFrom(Convert.FromBase64String(rows(0).Item("image"))), Image)
                    ltpic.BorderStyle = BorderStyle.FixedSingle
                    ' AutoSize lets the box take the image's own size, which the move handler uses
                    ' for its bottom limit.
                    ltpic.SizeMode = PictureBoxSizeMode.AutoSize
                    ltpic.Name = "ltpic"
                    ltpic.Visible = False
                    ltpic.Parent = Me
                    Me.Controls.Add(ltpic)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disposes the box and then its image. Disposing the box removes it from the form's controls,
    ''' so later lookups of "ltpic" return Nothing.
    ''' </summary>
    Private Sub grdBuchung_CellMouseLeave(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles grdBuchung.CellMouseLeave
        If Not IsNothing(Me.Controls("ltpic")) Then
            Dim ltimage As Image = CType(Me.Controls("ltpic"), PictureBox).Image
            Me.Controls("ltpic").Dispose()
            If Not IsNothing(ltimage) Then ltimage.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Shows the hidden box on the first move and then follows the pointer.
    ''' </summary>
    Private Sub grdBuchung_CellMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles grdBuchung.CellMouseMove
        If Not IsNothing(Me.Controls("ltpic")) Then
            ' The cursor position is in screen coordinates. PointToClient gives a position
            ' relative to the form's client area, 10 px above and right of the pointer.
            Dim iTop As Integer = Me.PointToClient(System.Windows.Forms.Cursor.Position).Y - 10
            ' Keeps the box's bottom at least 50 px above the form's height. Example: height 600,
            ' box 200, pointer at client y 450 gives iTop 440; 640 > 550, so iTop becomes 350.
            If iTop + Me.Controls("ltpic").Height > Me.Height - 50 Then iTop = Me.Height - 50 - Me.Controls("ltpic").Height
            Me.Controls("ltpic").Top = iTop
            Me.Controls("ltpic").Left = Me.PointToClient(System.Windows.Forms.Cursor.Position).X + 10
            Me.Controls("ltpic").Visible = True
            Me.Controls("ltpic").BringToFront()
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Colors rows with a non-zero valid_key PaleGreen, the same color EnableFieldsForRevision uses
    ''' for locked head labels. The style is set on the row, so it takes effect on later paints.
    ''' </summary>
    Private Sub grdBuchung_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles grdBuchung.RowPostPaint
        '-- Color rows which already exist in database --
        If grdBuchung.Rows(e.RowIndex).Cells(grdBuchung.Columns("valid_key").Index).Value <> 0 Then
            grdBuchung.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.PaleGreen
        End If
    End Sub
#End Region
End Class

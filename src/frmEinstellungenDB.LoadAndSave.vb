' Loads the database settings into a temporary clsEinstellungenDB copy when the form opens, binds
' the form's controls to that copy, and writes it back when the form closes with OK. Load also
' fills the trash, group and user lists, and sets the radio buttons and checked lists by hand
' where no binding is used. It then clears the Changed flag, so only later edits count as changes.
' btn_ok_Click sets CloseWithOk before it calls Close, and FormClosing reads that flag to choose
' between saving and asking whether to drop the changes. The temporary copy is released only once
' the close actually goes ahead.
Imports System.ComponentModel

Partial Public Class frmEinstellungenDB
    Inherits System.Windows.Forms.Form

    Private Sub frmEinstellungen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ml.Language_Set(Me)

        SetupListFromTabControl1.Init(Me.tabSetup)

        ' Only direct children of each tab page are visited, so controls nested inside group boxes
        ' are not checked. A control whose Tag starts with "AdminOnly" changes visibility only
        ' when DBBenutzer.key is non-zero: a tag ending in "1" hides it and any other ending shows
        ' it. With key 0, the designer's visibility stays as it is.
        For i As Integer = 0 To tabSetup.TabCount - 1
            For Each cntrl As Control In tabSetup.TabPages(i).controls
                If Not cntrl.Tag = "" Then
                    If cntrl.Tag.ToString.StartsWith("AdminOnly") Then
                        If Not DBBenutzer.key = 0 Then
                            If cntrl.Tag.ToString.EndsWith("1") Then
                                cntrl.Visible = False
                            Else
                                cntrl.Visible = True
                            End If
                        End If
                    End If
                End If
            Next
        Next

        'Fill Trash tabIndex
        Dim imgList As ImageList
        Dim newContainer As New System.ComponentModel.Container
        imgList = New ImageList(newContainer) 'container will clean it up upon dispose.
        imgList.Images.Add("building", My.Resources.building)
        imgList.Images.Add("wooden_box", My.Resources.wooden_box)
        imgList.ColorDepth = ColorDepth.Depth32Bit
        imgList.ImageSize = New System.Drawing.Size(16, 16)
        imgList.TransparentColor = System.Drawing.Color.Transparent
        tabTrash.ImageList = imgList

        ' Tab pages are looked up by name, and these image keys must match the keys added to the
        ' list above.
        tabTrash.TabPages("_palett").ImageKey = "wooden_box"
        tabTrash.TabPages("_tauschpartner").ImageKey = "building"

        ' Every control below binds to this fresh copy, not to live settings, so edits reach
        ' storage only through UpdateAll in FormClosing.
        tmpEinstellungen = New clsEinstellungenDB
        tmpEinstellungen.Load()

        'Tab General
        Me.lblDBIntervallInfo.DataBindings.Add("Text", tmpEinstellungen, "DBcheckIntervall", True, DataSourceUpdateMode.OnPropertyChanged)
        ' The label and this control share DBcheckIntervall with OnPropertyChanged; the label
        ' follows the slider while it moves through tbDBIntervall_ValueChanged (Mono doesn't
        ' refresh the label's binding).
        Me.tbDBIntervall.DataBindings.Add("Value", tmpEinstellungen, "DBcheckIntervall", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.cb_saldocalc.DataBindings.Add("Checked", tmpEinstellungen, "SaldoCalc", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.tb_DBIP.DataBindings.Add("Text", tmpEinstellungen, "DBIP", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.tb_DBPort.DataBindings.Add("Text", tmpEinstellungen, "DBPort", True, DataSourceUpdateMode.OnPropertyChanged)

        Me.cb_usercontrol.DataBindings.Add("Checked", tmpEinstellungen, "Benutzersteuerung", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.switch_usercontrols(tmpEinstellungen.Benutzersteuerung)
        ' A throwaway node is added and passed to TreeNode_SetStateImageIndex, then cleared before
        ' the real user nodes are filled in.
        Me.tvBenutzer.Nodes.Add("Dummy")
        Me.TreeNode_SetStateImageIndex(tvBenutzer.Nodes(0), 0)
        Me.tvBenutzer.Nodes.Clear()
        Me.FillUserTreeView()

        Me.tbadminpassword.DataBindings.Add("Text", tmpEinstellungen, "Adminkennwort", True, DataSourceUpdateMode.OnPropertyChanged)

        'Bind Userfields
        Dim map As BindingMap
        Dim binding As System.Windows.Forms.Binding

        ' Each BindingMap pairs the settings object with a property name and a field index from 1
        ' to 3, and the control binds to the map's MapValue. For example, tb_userfield2 edits
        ' userfield_name at index 2.
        map = New BindingMap(tmpEinstellungen, "userfield_name", 1)
        binding = New System.Windows.Forms.Binding("Text", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)

        tb_userfield1.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "userfield_active", 1)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_ActivateUserfield1.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "userfield_name", 2)
        binding = New System.Windows.Forms.Binding("Text", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        tb_userfield2.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "userfield_active", 2)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_ActivateUserfield2.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "userfield_name", 3)
        binding = New System.Windows.Forms.Binding("Text", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        tb_userfield3.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "userfield_active", 3)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_ActivateUserfield3.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "Userfield_FillFromSelection", 1)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_fillfromselectionUserfield_1.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "Userfield_FillFromSelection", 2)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_fillfromselectionUserfield_2.DataBindings.Add(binding)

        map = New BindingMap(tmpEinstellungen, "Userfield_FillFromSelection", 3)
        binding = New System.Windows.Forms.Binding("Checked", map, "MapValue", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_fillfromselectionUserfield_3.DataBindings.Add(binding)

        ' After binding, each field's stored active flag is passed once to
        ' SwitchUserfieldControls.
        For iuserfields As Integer = 1 To 3
            SwitchUserfieldControls(iuserfields, tmpEinstellungen.userfield_active(iuserfields))
        Next

        'Enable the correct Radiobutton and get hold of the groupbox for the 
        For iuserfields As Integer = 1 To 3

            ' Field numbers are 1-based but tab pages are 0-based, so field 2 uses TabPages(1) of
            ' the nested "tabUserfields" control. Control names are built by appending the number,
            ' for example "rb_autofillUserfield_2".
            Dim tmptabpage As TabPage = CType(tabSetup.TabPages("_setupUserfields").Controls.Item("tabUserfields"), TabControl).TabPages(iuserfields - 1)
            Dim userfieldsettingType As clsEinstellungenDB.UserfieldFillTypes = tmpEinstellungen.Userfield_FillType(iuserfields)
            Select Case userfieldsettingType
                Case clsEinstellungenDB.UserfieldFillTypes.AutoFill
                    CType(tmptabpage.Controls.Item("rb_autofillUserfield_" & iuserfields), RadioButton).Checked = True
                    Dim tmpGB As GroupBox = tmptabpage.Controls.Item("gbautofilltype_Userfield_" & iuserfields)
                    ' The autofill sub-choice is applied only under AutoFill. A value matching
                    ' neither case leaves both of the group's buttons as they were, and the same
                    ' holds for an unmatched fill type in the outer Select.
                    Select Case tmpEinstellungen.Userfield_AutofillType(iuserfields)
                        Case clsEinstellungenDB.UserfieldAutoFillTypes.FillFromTP
                            CType(tmpGB.Controls.Item("rb_fillfromtpUserfield_" & iuserfields), RadioButton).Checked = True
                        Case clsEinstellungenDB.UserfieldAutoFillTypes.FillGlobal
                            CType(tmpGB.Controls.Item("rb_fillglobalUserfield_" & iuserfields), RadioButton).Checked = True
                    End Select
                Case clsEinstellungenDB.UserfieldFillTypes.Userlist
                    CType(tmptabpage.Controls.Item("rb_fillfromuserlistUserfield_" & iuserfields), RadioButton).Checked = True
                Case clsEinstellungenDB.UserfieldFillTypes.NoAutoFill
                    CType(tmptabpage.Controls.Item("rb_noautofillUserfield_" & iuserfields), RadioButton).Checked = True
            End Select
        Next


        Me.cb_withouttime.DataBindings.Add("Checked", tmpEinstellungen, "BuchungOhneZeit", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.cb_allowmultilt.DataBindings.Add("Checked", tmpEinstellungen, "BuchungAllowMultiLT", True, DataSourceUpdateMode.OnPropertyChanged)

        grdTrash_Fill()

        Me.tb_nextnum.DataBindings.Add("Text", tmpEinstellungen, "AutonumberNextNum", True, DataSourceUpdateMode.OnPropertyChanged)
        Me.tb_nummask.DataBindings.Add("Text", tmpEinstellungen, "AutonumberMask", True, DataSourceUpdateMode.OnPropertyChanged)
        ' The combo box is filled before its SelectedItem is bound, so the stored AutonumberField
        ' can be found among its items.
        Fill_cb_numfield()
        ' A ComboBox has no SelectedItemChanged, so Mono writes SelectedItem back only on validation.
        Me.cb_numfield.DataBindings.Add("SelectedItem", tmpEinstellungen, "AutonumberField", True, DataSourceUpdateMode.OnValidation)
        Me.cb_numeditable.DataBindings.Add("Checked", tmpEinstellungen, "AutonumberEditable", True, DataSourceUpdateMode.OnPropertyChanged)

        ' The handler is detached while items are added, so filling the list does not run
        ' clb_doublecheck_SelectedValueChanged. Each item is the clsTransactionInfo object itself,
        ' with its Checked value as the initial check state.
        RemoveHandler clb_doublecheck.SelectedValueChanged, AddressOf clb_doublecheck_SelectedValueChanged
        clb_doublecheck.Items.Clear()
        For Each act As clsTransactionInfo In tmpEinstellungen.colTransactionInfosForDoublecheck
            clb_doublecheck.Items.Add(act, act.Checked)
        Next
        AddHandler clb_doublecheck.SelectedValueChanged, AddressOf clb_doublecheck_SelectedValueChanged

        ' The same detach, fill and reattach order is used for the chain-transaction list.
        RemoveHandler clb_chaintransaction.SelectedValueChanged, AddressOf clb_chaintransaction_SelectedValueChanged
        clb_chaintransaction.Items.Clear()
        For Each act As clsTransactionInfo In tmpEinstellungen.colTransactionInfosForChainTransaction
            clb_chaintransaction.Items.Add(act, act.Checked)
        Next
        AddHandler clb_chaintransaction.SelectedValueChanged, AddressOf clb_chaintransaction_SelectedValueChanged

        grdGroups_Fill()

        Me.tb_docpath.DataBindings.Add("Text", tmpEinstellungen, "DocPath", True, DataSourceUpdateMode.OnPropertyChanged)

        ' The date picker is not bound; it starts at the current date and time on each load.
        Me.dtpmobilemaxdate.Value = Now
        Fill_cb_mobileuser()
        ' Mono's bindings write the loaded values back while they bind; nothing is changed yet.
        tmpEinstellungen.Changed = False

    End Sub

    Private Sub frmEinstellungen_FormClosing(sender As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        'Save changes, if something changed
        If CloseWithOk Then
            ' Nothing is written when Changed is False, which is why Load resets that flag after
            ' binding.
            If tmpEinstellungen.Changed Then
                Me.Cursor = Cursors.WaitCursor
                tmpEinstellungen.UpdateAll()
                tmpEinstellungen.Changed = False
                'Save the grid before finally remove the GruppenBase Objects
                If SaveGruppenzuordnungen(grdGroupTP) = False And SaveGruppenzuordnungen(grdGroupLT) = False Then
                    'Nothing to save, means, everything was removed.
                    clsGrouprelationBase.CleanGarbageInDB()
                End If
                Me.Cursor = Cursors.Arrow
            End If
        Else
            ' If the user declines to lose the changes, the close is cancelled and the method
            ' exits before the settings copy is released, so the form stays open with its edits.
            If tmpEinstellungen.Changed = True Then
                If RealyLooseChanges() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If

        ' This is reached only when the form really closes: after an OK close, or after a cancel
        ' close with no changes or with the loss confirmed.
        tmpEinstellungen = Nothing

    End Sub

    Private Sub btn_ok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        ' The flag must be set before Close, because Close raises FormClosing, which reads the
        ' flag to pick the save branch.
        CloseWithOk = True
        Me.Close()
    End Sub

End Class

''' <summary>
''' Edits one user list in a grid and saves or discards the edits when the form closes. Load puts
''' the userfield's configured name in the caption, falling back to a language text. It then fills
''' the grid by binding a new clsUserlist's Data through a BindingSource. A cell click starts
''' editing and remembers the old value, and CellEndEdit marks a row changed only if its text really
''' differs. The add and delete buttons go through AddData and RemoveData, and closing with OK
''' writes pending changes while any other close asks before dropping them.
''' </summary>
Public Class frmUserlist

#Region "Variablen"
    Public UserfieldNo As Integer
    Private DBEinstellungen As New clsEinstellungenDB
    Private Userlist As clsUserlist
    Private bindingSource As BindingSource
    Private OldValue As String
    Private CloseWithOk As Boolean = False
#End Region

#Region "Form"
#Region "Load"
    Private Sub frmUserlist_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        DBEinstellungen.Load()
        'UI
        ml.Language_Set(Me)
        Dim ufname = DBEinstellungen.userfield_name(UserfieldNo)
        If ufname = "" Then ufname = ml.getML("userfield" & UserfieldNo)
        Me.Text = Me.Text & " " & ufname
        grdUserlist_Fill()
    End Sub
#End Region

#Region "Grids"
    Private Sub grdUserlist_Fill()
        'Grid leeren
        Me.grdUserlist.DataSource = Nothing

        ' Without a database Userlist stays Nothing, which the closing handler checks for.
        If IsNothing(Database) Then Exit Sub

        With Me.grdUserlist
            'Options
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

            'Data
            Userlist = New clsUserlist(UserfieldNo)
            bindingSource = New BindingSource
            bindingSource.DataSource = Userlist.Data
            .DataSource = bindingSource
            .Columns(.Columns("value").Index).HeaderText = ml.getML("grdUserlistValue")

            'Breiten laden
            grd_SetColumnState(Me.grdUserlist)

        End With

    End Sub
    Private Sub grdUserlist_ColumnHeaderMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
        Handles grdUserlist.ColumnHeaderMouseClick
        ' The click position is made relative to the grid by adding the column header's display
        ' offset to the mouse position in the cell.
        If e.Button = Windows.Forms.MouseButtons.Right Then cmnu_grid_Open(sender, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).X + e.X, sender.GetColumnDisplayRectangle(e.ColumnIndex, True).Y + e.Y)
    End Sub
#End Region

#Region "Buttons"
    Private Sub btnadduserlistdata_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnadduserlistdata.Click

        Dim UserlistData As New clsUserlistData
        With UserlistData
            ' Key 0 makes WriteToDB insert this row, but changed stays False until the cell is
            ' edited, so an added row left untouched is not saved.
            .key = 0
            .value = ""
        End With
        Userlist.AddData(UserlistData)
        ' ResetBindings makes the grid show the list change made outside the BindingSource.
        bindingSource.ResetBindings(False)
        UserlistData = Nothing
    End Sub
#End Region
#Region "Kopfdaten"
    Private Sub grdUserlist_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles grdUserlist.CellClick
        ' Clicks on headers have a negative index and are ignored.
        If e.ColumnIndex < 0 Or e.RowIndex < 0 Then Exit Sub
        If grdUserlist.Columns.Item(e.ColumnIndex).DataPropertyName = "value" Then
            grdUserlist.BeginEdit(True)
            If IsNothing(grdUserlist.Item(e.ColumnIndex, e.RowIndex).Value) Then
                OldValue = ""
            Else
                OldValue = grdUserlist.Item(e.ColumnIndex, e.RowIndex).Value.ToString
            End If
        End If
    End Sub
    Private Sub grdUserlist_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) _
        Handles grdUserlist.CellEndEdit
        'Data
        If IsNothing(grdUserlist.Item(e.ColumnIndex, e.RowIndex).Value) OrElse _
           grdUserlist.Item(e.ColumnIndex, e.RowIndex).Value.ToString = OldValue Then Exit Sub
        ' A click that leaves the text as it was, e.g. "abc" kept as "abc", exits above and leaves
        ' the list unmarked.
        Userlist.DataChanged = True
        ' The row index matches the Data index because the grid shows the bound list in its own
        ' order.
        Userlist.Data.Item(e.RowIndex).changed = True

    End Sub

    Private Sub btnkilluserlistdata_Click(sender As System.Object, e As System.EventArgs) Handles btnkilluserlistdata.Click
        If grdUserlist.SelectedRows.Count = 0 Then Exit Sub
        ' MultiSelect is off, so the first selected row is the only one.
        Userlist.RemoveData(Userlist.Data(grdUserlist.SelectedRows(0).Index))
        bindingSource.ResetBindings(False)
    End Sub
    Private Sub btnexit_Click(sender As System.Object, e As System.EventArgs) Handles btnexit.Click
        CloseWithOk = False
        Me.Close()
    End Sub

    Private Sub btnok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        CloseWithOk = True
        Me.Close()
    End Sub

    Private Sub frmUserlist_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Userlist is Nothing if the grid was never filled or a previous close already finished.
        If IsNothing(Userlist) Then Exit Sub
        If CloseWithOk Then
            If Userlist.DataChanged Then
                Me.Cursor = Cursors.WaitCursor
                Userlist.WriteToDB()
                Me.Cursor = Cursors.Arrow
            End If
        Else
            ' Keeping the form open when the user declines to lose the changes leaves the edits in
            ' place.
            If Userlist.DataChanged AndAlso Not RealyLooseChanges() Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Clearing Userlist makes a repeated FormClosing exit at the top.
        Userlist = Nothing
    End Sub
#End Region

#End Region
End Class

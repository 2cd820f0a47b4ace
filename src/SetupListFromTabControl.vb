''' <summary>
''' Shows the pages of a TabControl as grid rows and hides its headers. The row index doubles as the
''' tab index.
''' </summary>
Public Class SetupListFromTabControl
    Private mSourceTab As TabControl

    Public Sub Init(ByVal SourceTab As TabControl)
        ' Handles already wires this handler. Removing it here and adding it at the end keeps it
        ' attached once, even on repeated Init calls, and silent while the grid is bound.
        RemoveHandler lstEinstellungen.SelectionChanged, AddressOf lstEinstellungen_SelectionChanged
        mSourceTab = SourceTab
        With mSourceTab
            .SuspendLayout()
            .SizeMode = TabSizeMode.Fixed
            ' Fixed size, button appearance and a height of 1 squeeze the headers so the grid
            ' drives navigation.
            .ItemSize = New Size(0, 1)
            .Appearance = TabAppearance.Buttons
            .ResumeLayout()
        End With

        Dim collT As TabControl.TabPageCollection = mSourceTab.TabPages
        ' Columns are generated from TabPage properties, and only Text and BackgroundImage stay
        ' visible (BackgroundImage only as an image column: Mono makes it a text column).
        lstEinstellungen.DataSource = collT
        With lstEinstellungen
            .ColumnHeadersVisible = False
            .RowHeadersVisible = False
            .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill
            .ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            .CellBorderStyle = DataGridViewCellBorderStyle.None
            .AllowUserToResizeColumns = False
            .AllowUserToResizeRows = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .BackgroundColor = Color.White
            For i As Integer = 0 To .Columns.Count - 1
                If .Columns(i).DataPropertyName = "Text" Then
                    .Columns(i).DisplayIndex = 1
                    ' The rest of the width: .NET fills it, Mono keeps a fill column's width as set.
                    .Columns(i).Width = .ClientSize.Width - 5
                ElseIf .Columns(i).DataPropertyName = "BackgroundImage" AndAlso TypeOf .Columns(i) Is DataGridViewImageColumn Then
                    .Columns(i).DisplayIndex = 0
                    ' The least width (MinimumWidth 5): Mono throws below it, where .NET raises it.
                    .Columns(i).Width = 5
                Else
                    .Columns(i).Visible = False
                End If
            Next
        End With
        ' With no pages there is no first row, and this throws. (Mono's FirstDisplayedCell stays
        ' Nothing, so the first row is selected by its index.)
        lstEinstellungen.Rows(0).Selected = True
        AddHandler lstEinstellungen.SelectionChanged, AddressOf lstEinstellungen_SelectionChanged
    End Sub

    Private Sub lstEinstellungen_SelectionChanged(sender As Object, e As EventArgs) Handles lstEinstellungen.SelectionChanged
        ' Rows follow the TabPages order, so the row index is the tab index.
        mSourceTab.SelectedIndex = lstEinstellungen.CurrentRow.Index
        lstEinstellungen.Focus()
    End Sub

    ''' <summary>
    ''' Matches the page Name, not its Text. No match does nothing.
    ''' </summary>
    Public Sub SelectItem(ItemName As String)
        With mSourceTab
            For I As Integer = 0 To .TabPages.Count - 1
                If .TabPages(I).Name = ItemName Then
                    Dim Index As Integer = I
                    lstEinstellungen.CurrentCell = lstEinstellungen.Rows(Index).Cells("Text")
                    lstEinstellungen.Rows(Index).Selected = True
                    .SelectedIndex = Index
                    lstEinstellungen.Focus()
                    Exit For
                End If
            Next
        End With
    End Sub

End Class

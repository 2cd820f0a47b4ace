''' <summary>
''' Lets the user move group elements between an out list and an in list, and writes each move
''' straight into the caller-supplied INGroups through its AddKey and RemoveKey. The load handler
''' builds the full element set. SelectGroups then splits that set by membership in
''' INGroups.colInKey into LeftGroups and RightGroups, and two BindingSources show those lists.
''' Buttons and drag-and-drop both go through AddElement and RemoveElement, which rebuild the split
''' and refresh both bindings. INGroups must be set before the form loads.
''' </summary>
Public Class frmGruppen
    Public InfoText As String = ""
    ''' <summary>
    ''' Late-bound: its Type and colInKey are read, and its AddKey and RemoveKey are called, all
    ''' resolved at run time.
    ''' </summary>
    Public INGroups As Object
    ''' <summary>
    ''' Holds either clsGruppeWithGroups or clsGruppeWithElements, chosen in the load handler; its
    ''' Groupelements is the full set that SelectGroups splits.
    ''' </summary>
    Dim AllGroups As Object
    Dim LeftGroups As New List(Of clsGruppenelement)
    Dim RightGroups As New List(Of clsGruppenelement)
    Dim LeftSource As BindingSource
    Dim RightSource As BindingSource
    ''' <summary>
    ''' ListBox where the last drag started; the drop handlers use it to ignore drops onto the same
    ''' list, and it keeps its value after the drag ends.
    ''' </summary>
    Dim source As ListBox

    Private Sub frmGruppen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim InfoString As String = ""
        Init.ml.Language_Set(Me)

        Me.lblInfo.Text = InfoText

        ' A clsGrouprelationsForGroups caller gets the group source; any other caller gets the
        ' element source, and both take INGroups.Type as element type. Types other than lt and tp
        ' leave the info caption empty.
        If TypeOf (Me.INGroups) Is clsGrouprelationsForGroups Then
            AllGroups = New clsGruppeWithGroups(CType(INGroups.Type, Allgemein.Elementtypes))
            Select Case AllGroups.Type
                Case Allgemein.Elementtypes.lt
                    InfoString = Init.ml.getML("groupInfoLT")
                Case Allgemein.Elementtypes.tp
                    InfoString = Init.ml.getML("groupInfoTP")
            End Select
        Else
            AllGroups = New clsGruppeWithElements(CType(INGroups.Type, Allgemein.Elementtypes))
            Select Case AllGroups.Type
                Case Allgemein.Elementtypes.lt
                    InfoString = Init.ml.getML("groupInfoGLT")
                Case Allgemein.Elementtypes.tp
                    InfoString = Init.ml.getML("groupInfoGTP")
            End Select
        End If
        gbGroupInfo.Text = InfoString

        ' Fills both lists before the binding sources are created, so the list boxes show the
        ' split from the start.
        SelectGroups()

        LeftSource = New BindingSource
        LeftSource.DataSource = LeftGroups
        lsbGroupOut.DataSource = LeftSource
        lsbGroupOut.DisplayMember = "name"

        RightSource = New BindingSource
        RightSource.DataSource = RightGroups
        lsbGroupIn.DataSource = RightSource
        lsbGroupIn.DisplayMember = "name"
    End Sub

    Sub SelectGroups()
        ' Clears and refills the same list instances instead of replacing them, because LeftSource
        ' and RightSource keep references to these objects; with new lists the boxes would keep
        ' showing the old content.
        LeftGroups.Clear()
        RightGroups.Clear()

        For Each lt As clsGruppenelement In AllGroups.Groupelements
            ' An element whose Key is found in colInKey goes to the in list (lsbGroupIn), every
            ' other one to the out list (lsbGroupOut).
            If INGroups.colInKey.IndexOf(lt.Key) > -1 Then
                RightGroups.Add(lt)
            Else
                LeftGroups.Add(lt)
            End If
        Next

    End Sub

    Private Sub btngroupin_Click(sender As System.Object, e As System.EventArgs) Handles btngroupin.Click
        Me.AddElement()
    End Sub
    Private Sub btngroupout_Click(sender As System.Object, e As System.EventArgs) Handles btngroupout.Click
        Me.RemoveElement()
    End Sub

    Private Sub btnexit_Click(sender As System.Object, e As System.EventArgs) Handles btnexit.Click
        ' Key changes are already written into INGroups by each move; DialogResult only reports
        ' which button closed the form.
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub AddElement()
        For Each lt As clsGruppenelement In lsbGroupOut.SelectedItems
            ' Only INGroups changes inside the loop, so SelectedItems stays stable until
            ' SelectGroups rebuilds the lists afterwards.
            INGroups.AddKey(lt.Key)
        Next
        SelectGroups()
        ' List(Of T) raises no change notifications, so both BindingSources must be told to reread
        ' their lists; False means the item schema is unchanged.
        LeftSource.ResetBindings(False)
        RightSource.ResetBindings(False)
    End Sub

    Private Sub RemoveElement()
        For Each lt As clsGruppenelement In lsbGroupIn.SelectedItems
            INGroups.RemoveKey(lt.Key)
        Next
        SelectGroups()
        LeftSource.ResetBindings(False)
        RightSource.ResetBindings(False)
    End Sub

    Private Sub lsbGroupOut_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsbGroupOut.MouseDown
        Dim lbSender = CType(sender, ListBox)
        Dim pPoint = New Point(e.X, e.Y)
        ' IndexFromPoint returns -1 when the click is below the last item, so a drag only starts
        ' on an actual item.
        Dim nIndex = lbSender.IndexFromPoint(pPoint)

        If nIndex >= 0 Then
            source = lbSender
            ' DoDragDrop blocks until the drop finishes or is cancelled; the dragged item only
            ' serves as data checked in DragEnter.
            lbSender.DoDragDrop(lbSender.Items(nIndex), DragDropEffects.Move)
        End If
    End Sub

    Private Sub lsbGroupIn_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsbGroupIn.DragEnter
        ' Accepts only a dragged clsGruppenelement, which is what the MouseDown handlers put on
        ' the drag.
        If e.Data.GetDataPresent(GetType(clsGruppenelement)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lsbGroupIn_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsbGroupIn.DragDrop
        Dim lbDestination = CType(sender, ListBox)
        If (Not (source Is Nothing)) Then
            ' Compares lists by Name, so a drop back onto lsbGroupIn does nothing; a drop from
            ' lsbGroupOut moves every item selected there, not just the dragged one.
            If (source.Name <> lbDestination.Name) Then
                AddElement()
            End If
        End If
    End Sub

    Private Sub lsbGroupIn_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lsbGroupIn.MouseDown
        Dim lbSender = CType(sender, ListBox)
        Dim pPoint = New Point(e.X, e.Y)
        Dim nIndex = lbSender.IndexFromPoint(pPoint)

        If nIndex >= 0 Then
            source = lbSender
            lbSender.DoDragDrop(lbSender.Items(nIndex), DragDropEffects.Move)
        End If
    End Sub

    Private Sub lsbGroupOut_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsbGroupOut.DragEnter
        If e.Data.GetDataPresent(GetType(clsGruppenelement)) Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub lsbGroupOut_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lsbGroupOut.DragDrop
        Dim lbDestination = CType(sender, ListBox)
        If (Not (source Is Nothing)) Then
            If (source.Name <> lbDestination.Name) Then
                ' Mirror of the drop onto lsbGroupIn: moves the items selected in lsbGroupIn back
                ' out.
                RemoveElement()
            End If
        End If
    End Sub

End Class

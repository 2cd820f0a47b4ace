''' <summary>
''' clsGruppeBase holds an in-memory list of named entries with keys and records the keys of removed
''' entries in iErasedKeys. Every assignment to DataChanged raises DataHasChanged.
''' clsGruppeWithElements fills that list at construction with every tauschpartner or ladungstraeger
''' row, ordered by kurzbez. Add and RemoveData both mark the data as changed, so loading also
''' raises the event once per row and leaves DataChanged True.
''' </summary>
Friend Class clsGruppeWithElements
  Inherits clsGruppeBase

  Public Sub New(ByVal Type As Allgemein.Elementtypes)
    MyBase.New(Type)
    Load(Type)
  End Sub

  Sub Load(Type As Allgemein.Elementtypes)
    ' The list is cleared before the type check, so any other type ends with an empty list.
    Groupelements.Clear()
    Dim strsql As String = ""

    Select Case Type
      Case Allgemein.Elementtypes.tp
        strsql = "SELECT key, kurzbez AS name FROM tauschpartner ORDER BY name"
      Case Allgemein.Elementtypes.lt
        strsql = "SELECT key, kurzbez AS name FROM ladungstraeger ORDER BY name"
      Case Else
        Exit Sub
    End Select


    With Database.DBSpecial.GetDataset(strsql, False).Tables("table")
      If .Rows.Count > 0 Then
        For i As Integer = 0 To .Rows.Count - 1

          ' Name is converted to String. The key column is passed to the Long parameter of Add.
          Add(.Rows(i).Item("name").ToString, .Rows(i).Item("key"))

        Next
      End If
    End With
  End Sub
End Class
''' <summary>
''' Base Class for Groups, does data handling of Groupnames
''' </summary>
''' <remarks></remarks>
Friend MustInherit Class clsGruppeBase
  Public Groupelements As New List(Of clsGruppenelement)
  ''' <summary>
  ''' Only entries that already had a nonzero key are recorded here. Entries added with key 0 vanish
  ''' without a trace.
  ''' </summary>
  Protected iErasedKeys As New Collection
  Private bDataChanged As Boolean = False
  Private eType As Allgemein.Elementtypes

  Public Event DataHasChanged()

  Public ReadOnly Property Type As Allgemein.Elementtypes
    Get
      Return eType
    End Get
  End Property

  Public Property DataChanged As Boolean
    Get
      Return bDataChanged
    End Get
    Set(value As Boolean)
      bDataChanged = value
      ' The event fires on every assignment, even when the value is unchanged or set to False.
      RaiseEvent DataHasChanged()
    End Set
  End Property
  Public Sub New(ByVal Type As Allgemein.Elementtypes)
    eType = Type
  End Sub
  Public Sub Add(ByVal Name As String, Optional ByVal Key As Long = 0)
    Dim temp As New clsGruppenelement
    ' A key of 0 marks an entry with no stored row.
    temp.Key = Key
    temp.name = Name
    temp.changed = False
    Groupelements.Add(temp)
    temp = Nothing
    DataChanged = True
  End Sub

  Sub RemoveData(ByVal Item As clsGruppenelement)
    If Item.Key <> 0 Then iErasedKeys.Add(Item.Key)
    Groupelements.Remove(Item)
    DataChanged = True
  End Sub
End Class

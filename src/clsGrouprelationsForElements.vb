' Reads and writes the element keys (type_key) that belong to one group of one element type.
' LoadElements replaces colInKey with the rows stored for Type and GroupKey. WriteToDB first runs
' the shared orphan cleanup, then deletes every row for that pair and inserts one row per key in
' colInKey. Type and GroupKey are taken from the object, so they must be set, normally by
' LoadElements, before WriteToDB.
Imports System.Collections.Generic
Imports System.Linq


Friend Class clsGrouprelationsForElements
  Inherits clsGrouprelationBase

  Private iGroupKey As Integer

  Public Property GroupKey As Integer
    Get
      Return iGroupKey
    End Get
    Set(value As Integer)
      iGroupKey = value
    End Set
  End Property

  Public Sub New()
    MyBase.New()
  End Sub
  ''' <summary>
  ''' The key list is copied into the clone's own list, so adding or removing keys on either object
  ''' leaves the other unchanged.
  ''' </summary>
  Public Function Clone() As clsGrouprelationsForElements
    Clone = New clsGrouprelationsForElements
    With Clone
      .Type = Type
      .GroupKey = iGroupKey
      .colInKey.AddRange(Me.colInKey)
      .colInKeyHasChanged = Me.colInKeyHasChanged
    End With
  End Function
  Overloads Sub LoadElements(ByVal Type As Allgemein.Elementtypes, ByVal GroupKey As Integer)
    'Elemente auslesen

    colInKey.Clear()
    Me.Type = Type
    iGroupKey = GroupKey

    ' A GroupKey of 0 is treated as "no group": the list stays empty and no query runs.
    If iGroupKey <> 0 Then

      Dim strSQL As String = ""
      Dim i As Integer

      'Die Elemente zu unserer Gruppe auslesen
      strSQL = "SELECT type_key FROM grouprelations WHERE type = '" & Type.ToString & "' AND group_key = " & iGroupKey

      With Database.DBSpecial.GetDataset(strSQL, False).Tables("table")
        If .Rows.Count > 0 Then
          For i = 0 To .Rows.Count - 1

            ' The column value is converted implicitly to Integer when it is added.
            colInKey.Add(.Rows(i).Item("type_key"))

          Next
        End If
      End With
    End If
  End Sub
  Overloads Function WriteToDB() As Boolean
    Try

      Dim strSQL As String = ""

      'Vorher bestehende Beziehungen löschen
      clsGrouprelationBase.CleanGarbageInDB()

      ' Saving replaces the stored rows rather than comparing them, so an empty colInKey removes
      ' every element from the group.
      strSQL = "DELETE FROM grouprelations WHERE type = '" & Type.ToString & "' AND group_key = " & iGroupKey
      Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)

      For Each i As Integer In colInKey

        strSQL = "INSERT INTO grouprelations (type, group_key, type_key) VALUES ('" & Type.ToString & "', " & iGroupKey & ", " & i & ")"

        Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
      Next
      Return True
    Catch ex As Exception
      ' Only an exception gives False; the results of the individual ExecuteNonQuery calls are not
      ' checked.
      Return False
    End Try
  End Function

End Class

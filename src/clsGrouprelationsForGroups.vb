' Reads and writes the group keys an element of one type belongs to, the mirror of the per-group
' class. LoadElements fills colInKey with group_key values for Type and TypeKey. WriteToDB runs
' the shared orphan cleanup, deletes all rows for that element and reinserts one row per key.
' TypeKey defaults to 0, which loads nothing, so a new element starts with no groups.
Imports System.Collections.Generic
Imports System.Linq


Friend Class clsGrouprelationsForGroups
  Inherits clsGrouprelationBase

  Private iTypeKey As Integer

  Public Property TypeKey As Integer
    Get
      Return iTypeKey
    End Get
    Set(value As Integer)
      iTypeKey = value
    End Set
  End Property

  Public Sub New()
    MyBase.New()
  End Sub
  Public Function Clone() As clsGrouprelationsForGroups
    Clone = New clsGrouprelationsForGroups
    With Clone
      .Type = Type
      .TypeKey = iTypeKey
      ' The keys are copied into the clone's own list, so later edits on either object do not
      ' affect the other.
      .colInKey.AddRange(Me.colInKey)
      .colInKeyHasChanged = Me.colInKeyHasChanged
    End With
  End Function
  Overloads Sub LoadElements(ByVal Type As Allgemein.Elementtypes, Optional ByVal TypeKey As Integer = 0)
    'Gruppen auslesen

    colInKey.Clear()
    Me.Type = Type
    iTypeKey = TypeKey


    ' An element key of 0 means an unsaved element, so the list is left empty.
    If iTypeKey <> 0 Then

      Dim strSQL As String = ""
      Dim i As Integer

      'Die Gruppen zu unserem Element auslesen
      strSQL = "SELECT group_key FROM grouprelations WHERE type = '" & Type.ToString & "' AND type_key = " & iTypeKey

      With Database.DBSpecial.GetDataset(strSQL, False).Tables("table")
        If .Rows.Count > 0 Then
          For i = 0 To .Rows.Count - 1

            colInKey.Add(.Rows(i).Item("group_key"))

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

      ' All old rows of this element are deleted first, so the stored groups always match colInKey
      ' exactly, including the empty case.
      strSQL = "DELETE FROM grouprelations WHERE type = '" & Type.ToString & "' AND type_key = " & iTypeKey
      Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)

      For Each i As Integer In colInKey

        strSQL = "INSERT INTO grouprelations (type, type_key, group_key) VALUES ('" & Type.ToString & "', " & iTypeKey & ", " & i & ")"

        Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
      Next
      Return True
    Catch ex As Exception
      ' False comes only from an exception. An ExecuteNonQuery call that reports failure does not
      ' change the result.
      Return False
    End Try
  End Function

End Class

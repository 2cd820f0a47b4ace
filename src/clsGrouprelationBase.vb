''' <summary>
''' Keeps an element type plus a list of integer keys for one side of the grouprelations table, and
''' the two subclasses load and save that list. AddKey and RemoveKey change the list and set
''' colInKeyHasChanged. CleanGarbageInDB is shared and works on the whole table: it deletes relation
''' rows of type 'lt' or 'tp' whose group or whose element row no longer exists. Rows of any other
''' type are never touched. The subclasses run it before every save.
''' </summary>
Friend MustInherit Class clsGrouprelationBase

  Private eType As Allgemein.Elementtypes
  Public colInKey As New List(Of Integer)
  Public colInKeyHasChanged As Boolean = False

  Protected Sub New()
  End Sub
  Public Property Type As Allgemein.Elementtypes
    Get
      Return eType
    End Get
    Set(value As Allgemein.Elementtypes)
      eType = value
    End Set
  End Property
  Public Shared Sub CleanGarbageInDB()
    Dim strSQL As String = ""

    '###############################################
    'Gruppen
    '###############################################

    'Gruppenbeziehungen, deren Gruppe gar nicht mehr existiert
    strSQL = "DELETE FROM grouprelations WHERE type = 'lt' AND group_key NOT IN (SELECT key FROM groups WHERE type = 'lt')"
    Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
    'Gruppenbeziehungen, deren Gruppe gar nicht mehr existiert
    strSQL = "DELETE FROM grouprelations WHERE type = 'tp' AND group_key NOT IN (SELECT key FROM groups WHERE type = 'tp')"
    Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)

    '###############################################
    'Tauschpartner
    '###############################################

    'Gruppenbeziehungen, deren Element gar nicht mehr existiert
    strSQL = "DELETE FROM grouprelations WHERE type = 'tp' AND type_key NOT IN (SELECT key FROM tauschpartner)"
    Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)

    '###############################################
    'Ladungsträger
    '###############################################

    'Gruppenbeziehungen, deren Element gar nicht mehr existiert
    strSQL = "DELETE FROM grouprelations WHERE type = 'lt' AND type_key NOT IN (SELECT key FROM ladungstraeger)"
    Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
  End Sub
  Sub AddKey(ByVal Key As Integer)
    ' No duplicate check is made, so AddKey(5) called twice leaves two 5 entries, and a later
    ' WriteToDB inserts two identical rows.
    colInKey.Add(Key)
    colInKeyHasChanged = True
  End Sub
  Sub RemoveKey(ByVal Key As Integer)
    ' List.Remove drops only the first match and returns True while it found one, so the loop
    ' clears every copy of Key.
    Do While colInKey.Remove(Key) = True
    Loop
    ' The flag is set even when Key was not in the list.
    colInKeyHasChanged = True
  End Sub
  Sub RemoveAllKeys()
    ' Each pass removes every copy of the first key, so the list always shrinks and the loop ends.
    ' On an already empty list the flag stays as it was.
    Do Until colInKey.Count = 0
      RemoveKey(colInKey(0))
    Loop
  End Sub
End Class

''' <summary>
''' Represents one ladungstraeger row in memory, with its text fields, audit fields and flags,
''' together with the groups it belongs to. Load reads the row by key and then loads the group keys
''' for that key. Update stamps the edit user and time, then updates the row when a key is set or
''' inserts a new one when it is 0 (also stamping the creator), and finally rewrites the group
''' relations under ikey. Locking asks Database.LockRecord to lock or release this single row and
''' stores the answer in lock.
''' </summary>
Public Class clsLadungstraeger

  ''' <summary>
  ''' Group keys of this record. The constructor loads them with key 0, so they stay empty until
  ''' Load.
  ''' </summary>
  Friend Groups As clsGrouprelationsForGroups
  'Darstellung als ganzzahl
  Private ikey As Integer
  'Daten aus DB
  Private skurzbez As String
  Private sbez1 As String
  Private sbez2 As String

  Private screate_user As String
  Private icreate_time As Integer
  Private sedit_user As String
  Private iedit_time As Integer
  Private binaktiv As Boolean
  Private bkilled As Boolean
  Private block As Boolean
  Private _image As String
  Public Property image As String
    Get
      Return _image
    End Get
    Set(value As String)
      _image = value
    End Set
  End Property


  Public Property lock As Boolean
    Get
      Return block
    End Get
    Set(value As Boolean)
      block = value
    End Set
  End Property
  Public Property killed As Boolean
    Get
      Return bkilled
    End Get
    Set(value As Boolean)
      bkilled = value
    End Set


  End Property
  Public Property inaktiv As Boolean
    Get
      Return binaktiv
    End Get
    Set(value As Boolean)
      binaktiv = value
    End Set

  End Property

  ''' <summary>
  ''' The Integer key is returned as a String through implicit conversion.
  ''' </summary>
  Friend ReadOnly Property key As String
    Get
      Return ikey
    End Get
  End Property

  Public Property kurzbez() As String
    Get
      Return skurzbez
    End Get
    Set(ByVal value As String)
      skurzbez = value
    End Set
  End Property
  Public Property bez1() As String
    Get
      Return sbez1
    End Get
    Set(ByVal value As String)
      sbez1 = value
    End Set
  End Property
  Public Property bez2() As String
    Get
      Return sbez2
    End Get
    Set(ByVal value As String)
      sbez2 = value
    End Set
  End Property
  Public ReadOnly Property create_user() As String
    Get
      Return screate_user
    End Get
  End Property
  Public ReadOnly Property create_time() As Integer
    Get
      Return icreate_time
    End Get
  End Property
  Public ReadOnly Property edit_user() As String
    Get
      Return sedit_user
    End Get
  End Property
  Public ReadOnly Property edit_time() As Integer
    Get
      Return iedit_time
    End Get
  End Property

  Public Sub New()
    Groups = New clsGrouprelationsForGroups
    Groups.LoadElements(Allgemein.Elementtypes.lt)
    'Defaultwerte für Datenbankfelder
    ikey = 0
    skurzbez = ""
    sbez1 = ""
    sbez2 = ""

    screate_user = ""
    icreate_time = 0
    sedit_user = ""
    iedit_time = 0
    binaktiv = False
    bkilled = False
    block = False
    _image = ""

  End Sub
  Public Function IsLTValid() As Boolean
    ' Both kurzbez and bez1 must contain more than whitespace. VB's And evaluates both sides.
    If skurzbez.Trim <> "" And sbez1.Trim <> "" Then
      IsLTValid = True
    Else
      IsLTValid = False
    End If
  End Function
  Public Function Load(ByVal key As Integer) As Boolean

    ' Key 0 returns False and leaves every field as it was.
    If key = 0 Then
      Return False
    Else
      'Daten aus DB holen und in Klasse speichern)
      Dim strSQL As String
      Dim i As Integer
      Try

        ' ikey is set before the query, so if no row matches, the key changes, the other fields
        ' keep their old values, and Load still returns True.
        ikey = key

        strSQL = "SELECT * FROM ladungstraeger WHERE key = " & ikey
        With Database.DBSpecial.GetDataset(strSQL, False).Tables("table")
          If .Rows.Count > 0 Then
            ' If several rows matched, the last one's values would remain.
            For i = 0 To .Rows.Count - 1
              'Normale Daten kopieren
              skurzbez = .Rows(i).Item("kurzbez")
              sbez1 = .Rows(i).Item("bez1")
              sbez2 = .Rows(i).Item("bez2")
              screate_user = .Rows(i).Item("create_user")
              If IsDBNull(.Rows(i).Item("create_time")) Then
                icreate_time = 0
              Else
                icreate_time = .Rows(i).Item("create_time")
              End If
              sedit_user = .Rows(i).Item("edit_user")
              If IsDBNull(.Rows(i).Item("edit_time")) Then
                iedit_time = 0
              Else
                iedit_time = .Rows(i).Item("edit_time")
              End If
              binaktiv = .Rows(i).Item("inaktiv")

              bkilled = .Rows(i).Item("killed")

              block = .Rows(i).Item("lock")
              _image = .Rows(i).Item("image")
            Next
          End If
        End With

        'Laden der Gruppenzuordnung
        Groups.LoadElements(Allgemein.Elementtypes.lt, ikey)

        Return True
      Catch
        Return False
      End Try
    End If

  End Function
  Public Function Update() As Boolean
    'Daten aus Klasse nehmen und in DB schreiben)
    Dim strSQL As String

    Try
      'Zugriffsdaten für Update aktualisieren
      sedit_user = DBBenutzer.benutzername
      iedit_time = Allgemein.GetTimestamp(Now)

      If ikey <> 0 Then
        ' The update writes the create fields back unchanged and does not include the lock column.
        strSQL = "UPDATE ladungstraeger " &
                 " SET kurzbez='" & SQLConform(skurzbez) & "',bez1='" & SQLConform(sbez1) & "',bez2='" & SQLConform(sbez2) & "', " &
                 "create_user = '" & SQLConform(screate_user) & "', create_time = " & icreate_time & ", " &
                 "edit_user = '" & SQLConform(sedit_user) & "', edit_time = " & iedit_time & ", " &
                 "inaktiv =" & IIf(binaktiv, 1, 0) & ", " &
                 "killed =" & IIf(killed, 1, 0) & ", " &
                 "image = '" & SQLConform(_image) &
                 "' WHERE key = " & ikey
      Else
        ' Creator and creation time are set only on the insert path. The lock column is not part
        ' of the insert.
        screate_user = DBBenutzer.benutzername
        icreate_time = Allgemein.GetTimestamp(Now)

        strSQL = "INSERT INTO ladungstraeger (kurzbez, bez1, bez2, create_user, create_time, edit_user, edit_time, inaktiv, killed, image) " &
                 "VALUES ('" & SQLConform(skurzbez) & "', '" & SQLConform(sbez1) & "', '" & SQLConform(sbez2) & "', '" & SQLConform(screate_user) & "', " & icreate_time & ", '" & SQLConform(sedit_user) & "', " & iedit_time & ", " & IIf(binaktiv, 1, 0) & ", " & IIf(bkilled, 1, 0) & ", '" & SQLConform(_image) & "')"
      End If

      ' ikey is passed along with the statement. Groups.TypeKey is taken from ikey after this
      ' call, so the relations are written under whatever value ikey holds then.
      If Not Database.DBSpecial.ExecuteNonQuery(strSQL, ikey, False, False) Then Return False


      'ID -> Klasse
      Groups.TypeKey = ikey
      'Beziehungen aktuallisieren
      Groups.WriteToDB()


      ' The result of Groups.WriteToDB does not affect the return value.
      Return True

    Catch
      Return False
    End Try
  End Function

  Public Function Locking(ByVal Locked As Boolean) As Boolean

    Dim lngIDs As New List(Of Integer)
    ' LockRecord is given a list holding only this record's key.
    lngIDs.Add(ikey)

    Locking = Database.LockRecord("ladungstraeger", lngIDs, Locked)
    ' lock takes the value returned by LockRecord, not the requested Locked argument.
    block = Locking

  End Function
End Class

''' <summary>
''' Describes a link between a user and a mobile device, with a tag, device name, validity dates and
''' two tokens. The constructor sets an empty key and tokens, today as start date and a far-future
''' end date unless one is given. GenerateToken fills the token, CountTokenInDB counts stored rows
''' with that token, Save inserts the connection as a new row, and Kill deletes the row matching
''' Key. Activated reports True only once both tokens are eight characters long.
''' </summary>
Public Class clsMobileconnection
  Private _key As Long
  Private _tag As String
  Private _benutzer As clsBenutzer
  Private _mobilename As String
  Private _enddate As Date
  Private _startdate As Date
  Private _token As String
  Private _mobil_token As String
  Private _lastcontact As Date
  Public ReadOnly Property Benutzername As String
    Get
      ' Without a user object, "?" is shown instead of throwing.
      If IsNothing(_benutzer) Then
        Benutzername = "?"
      Else
        Benutzername = _benutzer.benutzername
      End If
    End Get
  End Property
  Public Property Key As Long
    Get
      Return _key
    End Get
    Set(value As Long)
      _key = value
    End Set
  End Property
  Public Property Tag As String
    Get
      Return _tag
    End Get
    Set(value As String)
      _tag = value
    End Set
  End Property

  Public Property Mobilename As String
    Get
      Return _mobilename
    End Get
    Set(value As String)
      _mobilename = value
    End Set
  End Property

  Public ReadOnly Property Activated As Boolean

    Get
      ' A new object has empty tokens, so it is not activated. GenerateToken fills only the first
      ' token, so Mobil_token must also be set to an eight-character value.
      If _token.Length = 8 And _mobil_token.Length = 8 Then Return True
      Return False
    End Get

  End Property

  Public Property Enddate As Date
    Get
      Return _enddate
    End Get
    Set(value As Date)
      _enddate = value
    End Set
  End Property
  Public Property Startdate As Date
    Get
      Return _startdate
    End Get
    Set(value As Date)
      _startdate = value
    End Set
  End Property
  Public Property Token As String
    Get
      Return _token
    End Get
    Set(value As String)
      _token = value
    End Set
  End Property
  Public Property Mobil_token As String
    Get
      Return _mobil_token
    End Get
    Set(value As String)
      _mobil_token = value
    End Set
  End Property
  Public Property Benutzer As clsBenutzer
    Get
      Return _benutzer
    End Get
    Set(value As clsBenutzer)
      _benutzer = value
    End Set
  End Property
  Public Property Lastcontact As Date
    Get
      Return _lastcontact
    End Get
    Set(value As Date)
      _lastcontact = value
    End Set
  End Property
  Public Sub New(ByVal Benutzer As clsBenutzer, Optional ByVal Bezeichnung As String = "", Optional ByVal Enddate As Date = Nothing)
    _benutzer = Benutzer
    _key = 0
    _tag = Bezeichnung
    _mobilename = ""
    ' An omitted Enddate arrives as the default Date value, which is replaced by 1 January 9999 so
    ' the connection does not expire.
    If Enddate = Nothing Then
      _enddate = DateSerial(9999, 1, 1)
    Else
      _enddate = Enddate
    End If
    ' The start date is today at midnight, with no time part.
    _startdate = Now.Date
    _token = ""
    _mobil_token = ""

  End Sub
  Public Function Save() As Boolean
    Try

      Dim strSQL As String = ""
      ' Both dates are stored as GetTimestamp values. Key is not part of the insert and stays as
      ' it is after Save, and Lastcontact is not written. A missing user throws when its key is
      ' read, so Save returns False.
      strSQL = "INSERT INTO mobil_connections (tag, mobilename, benutzer_key, enddate, startdate, token, mobil_token) " &
               "VALUES ('" & SQLConform(_tag) & "', '" & SQLConform(_mobilename) & "', " & _benutzer.key & ", '" & Allgemein.GetTimestamp(Enddate) & "', '" & Allgemein.GetTimestamp(Startdate) & "', '" & SQLConform(_token) & "', '" & SQLConform(_mobil_token) & "')"
      If Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False) Then
        Save = True
      Else
        Save = False
      End If

    Catch ex As Exception
      Return False
    End Try
  End Function
  Public Function CountTokenInDB() As Integer
    Try

      Dim strSQL As String = ""
      strSQL = "SELECT token FROM mobil_connections WHERE token = '" & SQLConform(_token) & "'"
      ' 0 means the current token is not stored yet. -1 signals a query exception.
      Return Database.DBSpecial.GetDataset(strSQL, False).Tables("table").Rows.Count

    Catch
      Return -1
    End Try
  End Function
  Public Function Kill() As Boolean
    Try
      Dim strSQL As String = ""
      ' Only the row with this object's Key is targeted.
      strSQL = "DELETE FROM mobil_connections WHERE key = " & _key
      ' A failed ExecuteNonQuery or an exception makes Kill return False.
      Return Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
    Catch
      Return False
    End Try
  End Function
  Public Sub GenerateToken()
    ' CountTokenInDB reads this field, so it checks the most recently generated or assigned token.
    _token = Allgemein.GetUniqueKey(8)
  End Sub
End Class

''' <summary>
''' Holds one user record from the benutzer table and moves it to and from the database through
''' Database.DBSpecial. The record covers login name, password, a rights group, contact fields and
''' an optional locked exchange partner. Load fills the fields for one key, Update writes them back,
''' and Kill removes the user's rows from three tables. Update chooses INSERT when the key is 0 and
''' UPDATE otherwise. Password and rights cross the database boundary in coded form (CodeString and
''' GetRightsFromString on reading, CodeString and GenerateRightString on writing), so each read
''' conversion must stay matched with its write counterpart.
''' </summary>
Public Class clsBenutzer
    Private _key As Integer
    Private _benutzername As String
    Private _kennwort As String
    Private _Rechtgruppe As clsRechtgruppe
    Private _vorname As String
    Private _nachname As String
    Private _tel As String
    Private _fax As String
    Private _email As String
    Private _lockedTP As clsTauschpartner
    Public Property key() As Integer
        Get
            Dim KKey As Integer
            KKey = _key
            Return KKey
        End Get
        Set(ByVal value As Integer)
            _key = value
        End Set
    End Property
    Public Property benutzername() As String
        Get
            Dim KBenutzername As String
            KBenutzername = _benutzername
            Return KBenutzername
        End Get
        Set(ByVal value As String)
            _benutzername = value
        End Set
    End Property
    Public Property kennwort() As String
        Get
            Dim KKennwort As String
            KKennwort = _kennwort
            Return KKennwort
        End Get
        Set(ByVal value As String)
            _kennwort = value
        End Set
    End Property
    Public Property Rechtgruppe() As clsRechtgruppe
        Get
            Dim KRechtgruppe As clsRechtgruppe
            KRechtgruppe = _Rechtgruppe
            Return KRechtgruppe
        End Get
        Set(ByVal value As clsRechtgruppe)
            _Rechtgruppe = value
        End Set
    End Property
    Public Property Vorname() As String
        Get
            Return _vorname
        End Get
        Set(value As String)
            _vorname = value
        End Set
    End Property
    Public Property Nachname() As String
        Get
            Return _nachname
        End Get
        Set(value As String)
            _nachname = value
        End Set
    End Property
    Public Property Tel() As String
        Get
            Return _tel
        End Get
        Set(value As String)
            _tel = value
        End Set
    End Property
    Public Property Fax() As String
        Get
            Return _fax
        End Get
        Set(value As String)
            _fax = value
        End Set
    End Property
    Public Property Email() As String
        Get
            Return _email
        End Get
        Set(value As String)
            _email = value
        End Set
    End Property
    Public Property LockedTP() As clsTauschpartner
        Get
            Return _lockedTP
        End Get
        Set(value As clsTauschpartner)
            _lockedTP = value
        End Set
    End Property
    ''' <summary>
    ''' Gives the SQL a number even when no partner is set: with _lockedTP Nothing the result is 0,
    ''' and with a partner whose key is 42 it is 42, which Update writes into the lockedtp column.
    ''' </summary>
    Public ReadOnly Property LockedTPKey() As Integer
        Get
            If IsNothing(_lockedTP) Then
                Return 0
            Else
                Return CInt(_lockedTP.key)
            End If
        End Get
    End Property
    Public Sub New(Optional ByVal key As Integer = 0, Optional ByVal Benutzername As String = "", Optional ByVal Kennwort As String = "", Optional ByVal Rechtgruppe As clsRechtgruppe = Nothing, Optional ByVal Vorname As String = "", Optional ByVal Nachname As String = "", Optional ByVal Telefon As String = "", Optional ByVal Fax As String = "", Optional ByVal Email As String = "")
        ' A missing rights group is replaced by a fresh one whose flags all start False, so
        ' Rechtgruppe is never Nothing right after construction.
        If IsNothing(Rechtgruppe) Then Rechtgruppe = New clsRechtgruppe()
        _key = key
        _benutzername = Benutzername
        _kennwort = Kennwort
        _Rechtgruppe = Rechtgruppe
        _vorname = Vorname
        _nachname = Nachname
        _tel = Telefon
        _fax = Fax
        _email = Email
    End Sub
    ''' <summary>
    ''' Deletes the user row, the system rows whose key ends in the benutzerkey suffix for this
    ''' user, and the user's mobil_connections rows, in that order; False is returned only when one
    ''' of these calls throws.
    ''' </summary>
    Public Function Kill() As Boolean
        'Rückgabe True wenn erfolgreich
        Try
            'Executing database query
            Dim stm As String = "DELETE FROM benutzer WHERE key = " & _key
            Database.DBSpecial.ExecuteNonQuery(stm)
            stm = "DELETE FROM system WHERE key LIKE '%|benutzerkey_" & _key & "'"
            Database.DBSpecial.ExecuteNonQuery(stm)
            stm = "DELETE FROM mobil_connections WHERE benutzer_key = " & _key
            Database.DBSpecial.ExecuteNonQuery(stm)
            Return True
        Catch
            Return False
        End Try
    End Function

    'Daten füllen
    Public Function Load(ByVal key As Integer) As Boolean
        'Rückgabe True wenn erfolgreich
        If key = 0 Then Return False
        ' _key is set before the query, so a key with no matching row still leaves this object
        ' holding the requested key while the other fields keep their old values; key 0 is
        ' rejected earlier without any change.
        _key = key
        'Executing database query
        Dim stm As String = "SELECT * FROM benutzer WHERE key = " & _key
        Dim dtBenutzer = Database.DBSpecial.GetDataset(stm).Tables("table")
        'Returning content
        If dtBenutzer.Rows.Count > 0 Then
            'Value found - filling values
            For i = 0 To dtBenutzer.Rows.Count - 1
                ' Each row overwrites the same fields, so if several rows share the key, the last
                ' row's values remain.
                _benutzername = dtBenutzer.Rows(i)("benutzername").ToString
                ' The stored password is read through CodeString with the first flag False, and
                ' Update writes it with that flag True; the two calls must stay paired.
                _kennwort = Allgemein.CodeString(dtBenutzer.Rows(i)("kennwort").ToString, False, False, True)
                _Rechtgruppe = GetRightsFromString(dtBenutzer.Rows(i)("rechte").ToString)
                _vorname = dtBenutzer.Rows(i)("vorname").ToString
                _nachname = dtBenutzer.Rows(i)("nachname").ToString
                _tel = dtBenutzer.Rows(i)("tel").ToString
                _fax = dtBenutzer.Rows(i)("fax").ToString
                _email = dtBenutzer.Rows(i)("email").ToString
                ' A partner is loaded only when lockedtp holds a numeric value; otherwise
                ' _lockedTP keeps whatever it held before Load.
                If IsNumeric(dtBenutzer.Rows(i)("lockedtp")) Then
                    Dim lockedKey As Integer = CInt(dtBenutzer.Rows(i)("lockedtp"))
                    _lockedTP = New clsTauschpartner()
                    _lockedTP.Load(lockedKey)
                End If
            Next
            Return True
        Else
            'No requested value available - returning false
            Return False
        End If
    End Function

    Public Function Update() As Boolean
        'Rückgabe True wenn erfolgreich
        Try
            'Executing database query
            Dim stm As String

            ' A key of 0 marks a user not yet stored and selects INSERT; any other key updates
            ' that row.
            If Not (_key = 0) Then
                'update
                stm = "UPDATE benutzer " & _
                 " SET benutzername='" & SQLConform(_benutzername) & "'" & _
                 ", kennwort='" & Allgemein.CodeString(_kennwort, True, False, True) & "'" & _
                 ", rechte='" & GenerateRightString(Me) & "'" & _
                 ", vorname='" & SQLConform(_vorname) & "'" & _
                 ", nachname='" & SQLConform(_nachname) & "'" & _
                 ", tel='" & SQLConform(_tel) & "'" & _
                 ", fax='" & SQLConform(_fax) & "'" & _
                 ", email='" & SQLConform(_email) & "'" &
                 ", lockedtp = " & LockedTPKey &
                 " WHERE key = " & _key
            Else
                'insert
                stm = "INSERT INTO benutzer (benutzername, kennwort, rechte, vorname, nachname, tel, fax, email, lockedtp) VALUES ('" & SQLConform(_benutzername) & "', '" & Allgemein.CodeString(_kennwort, True, False, True) & "', '" & GenerateRightString(Me) & "', '" & SQLConform(_vorname) & "', '" & SQLConform(_nachname) & "', '" & SQLConform(_tel) & "', '" & SQLConform(_fax) & "', '" & SQLConform(_email) & "', " & LockedTPKey & ")"
            End If
            ' _key is passed by reference as the last-insert argument. With the SQLite
            ' implementation, a value of 0 makes it read last_insert_rowid(), so after an insert
            ' _key becomes the new row id (for example 0 becomes 12) and the next Update takes the
            ' UPDATE branch.
            Database.DBSpecial.ExecuteNonQuery(stm, _key)
            Return True
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Linear search that returns the first user whose key equals the Long argument, or Nothing
    ''' when none matches or the list is empty.
    ''' </summary>
    Public Shared Function GetBenutzer(BenutzerList As List(Of clsBenutzer), key As Long) As clsBenutzer
        For Each aBenutzer As clsBenutzer In BenutzerList
            If aBenutzer.key = key Then Return aBenutzer
        Next
        Return Nothing
    End Function
End Class

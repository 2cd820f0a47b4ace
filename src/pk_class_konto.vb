Imports System.Threading
''' <summary>
''' Holds one SQL statement and runs it on demand into dt. ThreadFinish tells a caller that
''' Fill_Konto has returned, not that a query ran or returned rows.
''' </summary>
Public Class clsRefreshKonto
    ''' <summary>
    ''' Stays Nothing until Fill_Konto runs with a non-empty statement; it is then replaced by the
    ''' table named "table" from the returned dataset.
    ''' </summary>
    Public dt As DataTable
    Private stm As String
    Public ThreadFinish As Boolean
    Public AllDone As Boolean
    Public Sub Fill_Konto()
        ' An empty statement skips both database branches and leaves dt as it was, but
        ' ThreadFinish is still set below.
        If Not stm = "" Then
            ' Database.DBType picks the backend. SQLite needs only the database name, while
            ' PostgreSQL also takes server, port and credentials from Database.
            If Database.DBType = clsDatenbank.DBTypes.SQLite Then
                Dim db As clsDBSQLite = New clsDBSQLite(Database.DBName)
                dt = db.GetDataset(stm, False).Tables("table")
                db = Nothing
            Else
                ' A new connection object is built for every call, so each Fill_Konto run uses its
                ' own instance rather than a shared one.
                Dim pg As clsDBPostgreSQL = New clsDBPostgreSQL(Database.DBName, Database.DBServer, Database.DBport, Database.DBusername, Database.DBpassword)
                dt = pg.GetDataset(stm, True).Tables("table")
                pg = Nothing
            End If
        End If
        ' Set on every path through the method, including the empty-statement path, so it marks
        ' completion rather than success.
        ThreadFinish = True
    End Sub

    ''' <summary>
    ''' Refresh eine Konto Ansicht
    ''' </summary>
    ''' <param name="sqlstring"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal sqlstring As String)
        ' The constructor resets both flags so that a new instance reads as not finished until
        ' Fill_Konto has run.
        ThreadFinish = False
        AllDone = False
        stm = sqlstring
    End Sub
End Class

''' <summary>
''' In-memory copy of one row of table tauschpartner. Load reads it, Update writes it back as an
''' UPDATE or INSERT, and Locking sets the database lock flag. Groups carries the related group
''' assignments and is loaded and written along with the record.
''' </summary>
Public Class clsTauschpartner

    ''' <summary>
    ''' Loaded with key 0 in the constructor and reloaded with the real key after a successful Load;
    ''' Update writes it using the record key as TypeKey.
    ''' </summary>
    Friend Groups As New clsGrouprelationsForGroups
    Private ikey As Integer
    Private skurzbez As String
    Private sbez1 As String
    Private sbez2 As String
    Private sstrasse As String
    Private sland As String
    Private splz As String
    Private sort As String
    Private semail As String
    Private stel As String
    Private sfax As String
    Private stext_Info As String
    Private stext_tauschbeleg As String
    Private stext_auswertung As String
    Private screate_user As String
    Private icreate_time As Integer
    Private sedit_user As String
    Private iedit_time As Integer
    Private binaktiv As Boolean
    Private bkilled As Boolean
    Private block As Boolean
    ''' <summary>
    ''' Filled from column "lock" by Load or from the result of Locking. Setting it changes only
    ''' memory, because neither statement in Update writes this column.
    ''' </summary>
    Public Property lock() As Boolean
        Get
            Dim ReturnValue As Boolean = block
            Return ReturnValue
        End Get
        Set(ByVal Value As Boolean)
            block = Value
        End Set
    End Property
    Public Property killed() As Boolean
        Get
            Return bkilled
        End Get
        Set(ByVal Value As Boolean)
            bkilled = Value
        End Set
    End Property
    Public Property inactive() As Boolean
        Get
            Return binaktiv
        End Get
        Set(ByVal Value As Boolean)
            binaktiv = Value
        End Set
    End Property
    ''' <summary>
    ''' ikey is an Integer returned through a String property, so a key of 42 reads as "42". After a
    ''' failed Load it reads as "-1".
    ''' </summary>
    Friend ReadOnly Property key() As String
        Get
            Return ikey
        End Get
    End Property
    Public Property kurzbez() As String
        Get
            Return skurzbez
        End Get
        Set(ByVal Value As String)
            skurzbez = Value
        End Set
    End Property
    Public Property bez1() As String
        Get
            Return sbez1
        End Get
        Set(ByVal Value As String)
            sbez1 = Value
        End Set
    End Property
    Public Property bez2() As String
        Get
            Return sbez2
        End Get
        Set(ByVal Value As String)
            sbez2 = Value
        End Set
    End Property
    Public Property strasse() As String
        Get
            Return sstrasse
        End Get
        Set(ByVal Value As String)
            sstrasse = Value
        End Set
    End Property
    Public Property land() As String
        Get
            Return sland
        End Get
        Set(ByVal Value As String)
            sland = Value
        End Set
    End Property
    Public Property plz() As String
        Get
            Return splz
        End Get
        Set(ByVal Value As String)
            splz = Value
        End Set
    End Property
    Public Property ort() As String
        Get
            Return sort
        End Get
        Set(ByVal Value As String)
            sort = Value
        End Set
    End Property
    Public Property email() As String
        Get
            Return semail
        End Get
        Set(ByVal Value As String)
            semail = Value
        End Set
    End Property
    Public Property tel() As String
        Get
            Return stel
        End Get
        Set(ByVal Value As String)
            stel = Value
        End Set
    End Property
    Public Property fax() As String
        Get
            Return sfax
        End Get
        Set(ByVal Value As String)
            sfax = Value
        End Set
    End Property
    Public Property text_info() As String
        Get
            Return stext_Info
        End Get
        Set(ByVal Value As String)
            stext_Info = Value
        End Set
    End Property
    Public Property text_auswertung() As String
        Get
            Return stext_auswertung
        End Get
        Set(ByVal Value As String)
            stext_auswertung = Value
        End Set
    End Property
    Public Property text_tauschbeleg() As String
        Get
            Return stext_tauschbeleg
        End Get
        Set(ByVal Value As String)
            stext_tauschbeleg = Value
        End Set
    End Property
    ''' <summary>
    ''' Creation fields are read-only from outside. They are filled by Load or, for a new record, by
    ''' Update just before the INSERT.
    ''' </summary>
    Public ReadOnly Property create_user() As String
        Get
            Return screate_user
        End Get
    End Property
    ''' <summary>
    ''' A database NULL in create_time is read as 0 by Load.
    ''' </summary>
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
    ''' <summary>
    ''' Builds an empty record with key 0, which Load treats as "nothing to read" and Update treats
    ''' as "insert a new row".
    ''' </summary>
    Public Sub New()
        Groups.LoadElements(Allgemein.Elementtypes.tp, 0)
        ikey = 0
        skurzbez = ""
        sbez1 = ""
        sbez2 = ""
        sstrasse = ""
        sland = ""
        splz = ""
        sort = ""
        semail = ""
        stel = ""
        sfax = ""
        stext_Info = ""
        stext_tauschbeleg = ""
        stext_auswertung = ""
        screate_user = ""
        icreate_time = 0
        sedit_user = ""
        iedit_time = 0
        binaktiv = False
        bkilled = False
        block = False
    End Sub
    ''' <summary>
    ''' prüft, ob der Datensatz vollständig ist und gespeichert werden kann
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function IsTPValid() As Boolean
        ' Both short name and bez1 must contain more than whitespace. For example, kurzbez "  "
        ' with bez1 "Muster" gives False. The other fields are not checked.
        If Not skurzbez.Trim = "" And Not sbez1.Trim = "" Then
            IsTPValid = True
        Else
            IsTPValid = False
        End If
    End Function
    ''' <summary>
    ''' Wraps the single key in a list because Database.LockRecord takes a list. The value it
    ''' returns is stored in block, so lock reflects what the database reported, not what was
    ''' requested.
    ''' </summary>
    Public Function Locking(ByVal Locked As Boolean) As Boolean
        Dim keys As New List(Of Integer)
        keys.Add(ikey)
        block = Database.LockRecord("tauschpartner", keys, Locked)
        Return block
    End Function
    Public Function Load(ByVal key As Integer) As Boolean
        ikey = key
        ' A key of 0 means a new record, so no query runs and the constructor defaults stay in
        ' place.
        If ikey = 0 Then Return True 'nothing to do new record
        Try
            ' The key is appended as an Integer, so the statement contains only digits after "key
            ' =".
            Dim stm As String = "SELECT * FROM tauschpartner WHERE key = " & ikey
            Dim dt As DataTable = Database.DBSpecial.GetDataset(stm, False).Tables("table")
            If dt.Rows.Count > 0 Then
                Dim count As Integer
                ' Every matching row is copied into the same fields, so if more than one row
                ' matched, the last row's values remain.
                For count = 0 To dt.Rows.Count - 1
                    ' These columns are assigned without an IsDBNull check; a NULL value raises a
                    ' cast exception and ends in the Catch block with key -1.
                    skurzbez = dt.Rows(count).Item("kurzbez")
                    sbez1 = dt.Rows(count).Item("bez1")
                    sbez2 = dt.Rows(count).Item("bez2")
                    sstrasse = dt.Rows(count).Item("strasse")
                    sland = dt.Rows(count).Item("land")
                    splz = dt.Rows(count).Item("plz")
                    sort = dt.Rows(count).Item("ort")
                    semail = dt.Rows(count).Item("email")
                    stel = dt.Rows(count).Item("tel")
                    sfax = dt.Rows(count).Item("fax")
                    stext_Info = dt.Rows(count).Item("text_info")
                    stext_tauschbeleg = dt.Rows(count).Item("text_tauschbeleg")
                    stext_auswertung = dt.Rows(count).Item("text_auswertung")
                    screate_user = dt.Rows(count).Item("create_user")
                    ' The flag columns are converted to Boolean, so a stored 1 or 0 becomes True
                    ' or False.
                    binaktiv = dt.Rows(count).Item("inaktiv")
                    bkilled = dt.Rows(count).Item("killed")
                    block = dt.Rows(count).Item("lock")
                    If IsDBNull(dt.Rows(count).Item("create_time")) Then
                        icreate_time = 0
                    Else
                        icreate_time = dt.Rows(count).Item("create_time")
                    End If
                    sedit_user = dt.Rows(count).Item("edit_user")
                    If IsDBNull(dt.Rows(count).Item("edit_time")) Then
                        iedit_time = 0
                    Else
                        iedit_time = dt.Rows(count).Item("edit_time")
                    End If
                Next
            Else
                ' When no row is found, key -1 and the placeholder texts mark the object as not
                ' found, and Groups keeps its previous contents.
                ikey = -1
                skurzbez = "???"
                sbez1 = "not found"
                Return False
            End If
            ' Groups is reloaded only after the row was read, using the same key.
            Groups.LoadElements(Allgemein.Elementtypes.tp, ikey)
            Return True
        Catch
            ' On any exception the key becomes -1 and False is returned. Fields already copied
            ' before the failure keep their new values.
            ikey = -1
            Return False
        End Try
    End Function
    Public Function Update() As Boolean
        Try
            ' The edit stamp is set in memory before the statement runs, so it stays changed even
            ' if execution fails.
            sedit_user = DBBenutzer.benutzername
            iedit_time = GetTimestamp(Now())
            Dim stm As String
            ' Any non-zero key takes the UPDATE path. The creation fields are written back
            ' unchanged, and the booleans are sent as 1 or 0.
            If Not ikey = 0 Then
                'Record exists-> use update:
                stm = "UPDATE tauschpartner  SET kurzbez='" & SQLConform(skurzbez) & "',bez1='" & SQLConform(sbez1) & "',bez2='" & SQLConform(sbez2) & "',strasse='" & SQLConform(sstrasse) & "',land='" & SQLConform(sland) & "',plz='" & SQLConform(splz) & "',ort='" & SQLConform(sort) & "',email='" & SQLConform(semail) & "',tel='" & SQLConform(stel) & "',fax='" & SQLConform(sfax) & "',text_info='" & SQLConform(stext_Info) & "',text_auswertung='" & SQLConform(stext_auswertung) & "',text_tauschbeleg='" & SQLConform(stext_tauschbeleg) & "',create_user='" & SQLConform(screate_user) & "',create_time=" & icreate_time & ",edit_user='" & SQLConform(sedit_user) & "',edit_time=" & iedit_time & ",inaktiv=" & IIf(binaktiv, 1, 0) & ",killed=" & IIf(bkilled, 1, 0) & " WHERE key = " & ikey
            Else
                'Record does not exists
                screate_user = DBBenutzer.benutzername
                ' The creation time comes from a separate Now() call than the edit time, so the
                ' two stamps can differ slightly.
                icreate_time = GetTimestamp(Now())
                stm = "INSERT INTO tauschpartner (kurzbez, bez1, bez2, strasse, land, plz, ort, email, tel, fax, text_info, text_auswertung, text_tauschbeleg, create_user, create_time, edit_user, edit_time, inaktiv, killed) VALUES ('" & SQLConform(skurzbez) & "', '" & SQLConform(sbez1) & "', '" & SQLConform(sbez2) & "', '" & SQLConform(sstrasse) & "', '" & SQLConform(sland) & "', '" & SQLConform(splz) & "', '" & SQLConform(sort) & "', '" & SQLConform(semail) & "', '" & SQLConform(stel) & "', '" & SQLConform(sfax) & "', '" & SQLConform(stext_Info) & "', '" & SQLConform(stext_auswertung) & "', '" & SQLConform(stext_tauschbeleg) & "', '" & SQLConform(screate_user) & "'," & icreate_time & ", '" & SQLConform(sedit_user) & "', " & iedit_time & ", " & IIf(binaktiv, 1, 0) & ", " & IIf(bkilled, 1, 0) & ")"
            End If
            ' ikey is passed along with the statement, and its value afterwards becomes
            ' Groups.TypeKey. A False result returns before any group relations are written.
            If Not Database.DBSpecial.ExecuteNonQuery(stm, ikey, False, False) Then
                Return False
            End If
            Me.Groups.TypeKey = ikey
            ' Group relations are written only after the record statement succeeded. The result of
            ' WriteToDB does not affect the value returned.
            Me.Groups.WriteToDB()
            Return True
        Catch
            Return False
        End Try
    End Function
End Class

''' <summary>
''' One row of table validated (user, time and remark). ValidateBewegungen links rows of bewegungen
''' to it through their valid_key column.
''' </summary>
Public Class clsValidate

    Private _key As Integer
    Private _create_user As String
    Private _create_time As Integer
    Private _bemerkung As String

    Public ReadOnly Property create_user() As String
        Get
            Return _create_user
        End Get
    End Property
    Public ReadOnly Property create_time() As Integer
        Get
            Return _create_time
        End Get
    End Property
    Public Property bemerkung() As String
        Get
            Dim Result As String = _bemerkung
            Return Result
        End Get
        Set(ByVal Value As String)
            _bemerkung = Value
        End Set
    End Property

    Public ReadOnly Property key() As Integer
        Get
            Dim Result As Integer = _key
            Return Result
        End Get
    End Property
    ''' <summary>
    ''' Stamps the current user and time at construction; _key stays 0, so Update will insert unless
    ''' the key is changed.
    ''' </summary>
    Public Sub New()
        _create_user = DBBenutzer.benutzername
        _create_time = GetTimestamp(Now())
        _bemerkung = ""
    End Sub
    ''' <summary>
    ''' A key of 0 chooses INSERT, and any other key rewrites the existing row with the same user,
    ''' time and remark.
    ''' </summary>
    Public Function Update() As Boolean
        Try
            Dim stm As String
            If Not _key = 0 Then
                stm = "UPDATE validated  SET create_user = '" & SQLConform(_create_user) & "' ,create_time = " & _create_time & " ,bemerkung = '" & SQLConform(_bemerkung) & "' WHERE key = " & _key
            Else
                stm = "INSERT INTO validated (create_user, create_time, bemerkung) VALUES ('" & SQLConform(_create_user) & "'," & _create_time & ", '" & SQLConform(_bemerkung) & "')"
            End If
            ' _key is handed to ExecuteNonQuery in the same way clsTauschpartner.Update hands over
            ' its key.
            Return Database.DBSpecial.ExecuteNonQuery(stm, _key, False, False)
        Catch
            Return False
        End Try
    End Function

    Public Function ValidateBewegungen(ByVal bewegung_keys As List(Of Integer)) As Boolean
        Try
            Dim keys As String = ""
            Dim k As Integer
            ' Duplicates are removed and the keys are joined with commas. For example, {5, 3, 5}
            ' becomes "5,3". An empty list leaves keys empty, which gives "IN ()".
            For Each k In bewegung_keys.Distinct.ToList
                keys = keys & IIf(Not keys = "", "," & k, k)
            Next
            ' Sets valid_key to this object's key on each listed movement; with _key 0 this writes
            ' 0 to those rows.
            Dim stm As String = "UPDATE bewegungen  SET valid_key = " & _key & " WHERE key IN (" & keys & ")"
            Dim se As Boolean = Database.DBSpecial.ExecuteNonQuery(stm, -1, False, False)
            ' Only when movements are set to key 0 are validated rows without any referencing
            ' movement deleted afterwards.
            If _key = 0 Then
                cleanVerwaisteValidates()
            End If
            ' Returns the outcome of the bewegungen update; the result of the cleanup is not part
            ' of it.
            Return se
        Catch
            Return False
        End Try
    End Function
    Private Function cleanVerwaisteValidates() As Boolean
        Try
            ' Removes each validated row whose key appears in no valid_key of bewegungen.
            Dim stm As String = "DELETE FROM validated WHERE key NOT IN (SELECT DISTINCT bewegungen.valid_key FROM bewegungen)"
            Return Database.DBSpecial.ExecuteNonQuery(stm, -1, False, False)
        Catch
            Return False
        End Try
    End Function

End Class

''' <summary>
''' Wraps one SQLite or PostgreSQL database behind a DBSpecial helper and builds all SQL for the
''' application's tables as concatenated strings. InitDB should run first: it primes the change
''' counters, resolves the main key and sets the polling interval. Timer-driven callers then use
''' CheckDBchangeState to raise DBContentChange, and ConnectionTick, ConnectionsGetDead and
''' KillDeadCons to track live clients. Per-user settings such as the main key and window layout go
''' through the system table via SystemSet and SystemGetString, which lower-case every key. The
''' cleanup methods delete rows from the movements tables and document folders with no matching
''' rows.
''' </summary>
Public Class clsDatenbank

    Public Event DBContentChange()

    Private eDBType As DBTypes
    Public DBSpecial As IDBSpecial
    ''' <summary>
    ''' Last seen values of the tablechanges counters, one field per watched table;
    ''' CheckDBchangeState adds the gap between these and the current values to decide whether
    ''' content changed.
    ''' </summary>
    Private ilt_change_count As Long = 0
    Private itp_change_count As Long = 0
    Private ibewegungen_change_count As Long = 0
    Private ibewegungen_kopf_change_count As Long = 0
    Private imainkey As Integer
    Private istandardmainkey As Integer = 0
    ''' <summary>
    ''' This client's key in the connections table; YoungestClient compares every other row's key
    ''' against it.
    ''' </summary>
    Public ClientID As Long

    Private iDBcheckIntervall As Integer

    Private sDBName As String
    Private sDBserver As String
    Private sDBport As String
    Private sDBusername As String
    Private sDBpassword As String
    Public ReadOnly Property DBpassword As String
        Get
            DBpassword = sDBpassword
        End Get
    End Property
    Public ReadOnly Property DBusername As String
        Get
            DBusername = sDBusername
        End Get
    End Property
    Public ReadOnly Property DBport As String
        Get
            DBport = sDBport
        End Get
    End Property
    Public ReadOnly Property DBServer As String
        Get
            DBServer = sDBserver
        End Get
    End Property
    Public ReadOnly Property DBType As DBTypes
        Get
            DBType = eDBType
        End Get
    End Property
    Public ReadOnly Property DBName As String
        Get
            DBName = sDBName
        End Get
    End Property

    Public Property DBcheckIntervall As Integer
        Get
            DBcheckIntervall = iDBcheckIntervall
        End Get
        Set(ByVal value As Integer)
            ' The raw value is stored before the clamp, so ConnectionsGetDead counts seconds with
            ' the unclamped number. Only the timer intervals are held to at least 5 seconds: a
            ' value of 3 keeps the field at 3 but sets both timers to 5000 ms.
            iDBcheckIntervall = value
            If value < 5 Then
                value = 5
            End If
            frmMain.tmrDBcheck.Interval = value * 1000
            frmExpiredLicence.tmrCheckDB.Interval = value * 1000
        End Set
    End Property
    Public Enum DBTypes
        undefinded
        SQLite
        PostgreSQL
    End Enum

    Public Property mainkey As Integer
        Get
            mainkey = imainkey
        End Get
        Set(ByVal value As Integer)
            ' The chain key is cleared when it equals the new main key or when the main key
            ' becomes zero. The value is saved per user under "mainkey|benutzerkey_<user key>",
            ' which SystemSet lower-cases.
            imainkey = value
            If iChainKey = imainkey Then
                iChainKey = 0
            End If
            If imainkey = 0 Then
                iChainKey = 0
            End If
            Database.SystemSet("mainkey|benutzerkey_" & DBBenutzer.key, imainkey)
        End Set
    End Property
    Private iChainKey As Integer
    Public Property ChainKey As Integer
        Get
            ChainKey = iChainKey
        End Get
        Set(ByVal value As Integer)
            iChainKey = value
        End Set
    End Property
    Public Property standardmainkey As Integer
        Get
            standardmainkey = istandardmainkey
        End Get
        Set(ByVal value As Integer)
            istandardmainkey = value
            ' Saved under the shared "mainkey" entry, which RefreshStandardmainkey reads back at
            ' start-up.
            SystemSet("mainkey", value)
        End Set
    End Property

    Private iCountConnections As Integer
    Public ReadOnly Property CountConnections As Integer
        Get
            CountConnections = iCountConnections
        End Get
    End Property


    Private iCountMobileBuchungen As Integer
    Public ReadOnly Property CountMobileBuchungen As Integer
        Get
            Return iCountMobileBuchungen
        End Get
    End Property

    Private iCountMobileConnections As Integer
    Public ReadOnly Property CountMobileConnections As Integer
        Get
            Return iCountMobileConnections
        End Get
    End Property

    ''' <summary>
    ''' Leaves DBSpecial unset, so any method that queries will fail until an instance is built with
    ''' the other constructor.
    ''' </summary>
    Public Sub New()
        imainkey = 0
        istandardmainkey = 0
        sDBName = ""
    End Sub


    Public Sub New(ByVal DBType As DBTypes, ByVal DBName As String, Optional DBServer As String = "", Optional DBport As String = "", Optional DBusername As String = "", Optional DBpassword As String = "")
        eDBType = DBType
        sDBName = DBName
        ' Only SQLite is checked here; every other value, including undefinded, gets the
        ' PostgreSQL helper with the server details.
        If eDBType = DBTypes.SQLite Then
            DBSpecial = New clsDBSQLite(sDBName)
        Else
            DBSpecial = New clsDBPostgreSQL(DBName, DBServer, DBport, DBusername, DBpassword)
        End If
        sDBserver = DBServer
        sDBport = DBport
        sDBusername = DBusername
        sDBpassword = DBpassword
    End Sub

    Public Sub InitDB()
        ' Runs without the event so the counters take the current tablechanges values; the first
        ' timed check then reports only changes made after start-up.
        CheckDBchangeState(False)
        RefreshStandardmainkey()
        ' A locked partner key overrides everything. Otherwise the user's saved key is used,
        ' falling back to the shared standard key. The field is set directly, bypassing the
        ' mainkey setter, so nothing is written back and ChainKey is not touched.
        If DBBenutzer.LockedTPKey = 0 Then
            ' Gesichertes Hauptkonto abrufen
            imainkey = GetBenutzermainkey()
            If imainkey = 0 Then
                imainkey = istandardmainkey
            End If
        Else
            imainkey = DBBenutzer.LockedTPKey
        End If
        ' Goes through the property so both timers get their intervals; the value read is already
        ' held to 5 to 60, defaulting to 20.
        DBcheckIntervall = getDBcheckIntervall()
        ' Called for its side effect of setting CountConnections; the returned list is discarded.
        ConnectionsGet()
        RefreshCountMobileBuchungen()
        RefreshCountMobileConnections()
    End Sub
    Public Sub Transaction(ByVal Begin As Boolean)
        ' Static, so the value survives between calls.
        Static transaction_starttime As Date
        If Begin Then
            transaction_starttime = Now
        End If
        Dim str As String
        If Begin Then
            str = "BEGIN TRANSACTION"
        Else
            str = "COMMIT TRANSACTION"
        End If

        ' Begin also decides the last two flags handed to the helper: true/false when opening and
        ' false/true when committing.
        Database.DBSpecial.ExecuteNonQuery(str, -1, Begin, Not Begin)

    End Sub
    Public Sub CheckDBchangeState(Optional ByVal WithEvent As Boolean = True)  '### 13.12.2013
        Try
            Dim str As String
            Dim dt As DataTable
            Dim i As Integer
            Dim changes As Integer = 0

            str = "SELECT * FROM tablechanges"
            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                For i = 0 To dt.Rows.Count - 1
                    ' Rows for tables not listed here are ignored. Example: if itp_change_count is
                    ' 5 and the tauschpartner row now holds 7, changes grows by 2 and the field
                    ' becomes 7.
                    Select Case dt.Rows(i).Item("tablename").ToString
                        Case "tauschpartner" ' 9.1.2014
                            changes += CLng(dt.Rows(i).Item("value")) - itp_change_count
                            itp_change_count = CLng(dt.Rows(i).Item("value"))
                        Case "ladungstraeger" ' 9.1.2014
                            changes += CLng(dt.Rows(i).Item("value")) - ilt_change_count
                            ilt_change_count = CLng(dt.Rows(i).Item("value"))
                        Case "bewegungen" ' 10.1.2013
                            changes += CLng(dt.Rows(i).Item("value")) - ibewegungen_change_count
                            ibewegungen_change_count = CLng(dt.Rows(i).Item("value"))
                        Case "bewegungen_kopf" ' 10.1.2013
                            changes += CLng(dt.Rows(i).Item("value")) - ibewegungen_kopf_change_count
                            ibewegungen_kopf_change_count = CLng(dt.Rows(i).Item("value"))
                    End Select
                Next
            End If

            ' A net total of zero raises nothing. Any failure, such as a missing tablechanges
            ' table, is swallowed, so the method neither raises nor reports.
            If WithEvent And changes <> 0 Then
                RaiseEvent DBContentChange()
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Both this and GetBenutzermainkey accept a stored key only if it is numeric, non-zero and
    ''' names a tauschpartner row with killed = 0. Anything else yields 0, so a deleted or
    ''' soft-deleted partner is never kept as main key.
    ''' </summary>
    Public Sub RefreshStandardmainkey()
        Dim str As String = SystemGetString("mainkey")
        If IsNumeric(str) Then
            ' Val reads the leading number, so a stored "12" gives 12.
            Dim h As Integer = Val(str)
            If h <> 0 Then
                If Not CheckIfTPkeyExists(h) Then
                    istandardmainkey = 0
                Else
                    istandardmainkey = h
                End If
            Else
                istandardmainkey = 0
            End If
        Else
            istandardmainkey = 0
        End If
    End Sub
    Public Function GetBenutzermainkey() As Integer
        ' Per-user entry written by the mainkey setter; InitDB uses it before the shared standard
        ' key.
        Dim strhaupttp As String = SystemGetString("mainkey|benutzerkey_" & DBBenutzer.key)
        If IsNumeric(strhaupttp) Then
            Dim h As Integer = Val(strhaupttp)
            If h <> 0 Then
                If Not CheckIfTPkeyExists(h) Then
                    Return 0
                Else
                    Return h
                End If
            Else
                Return 0
            End If

        Else
            Return 0
        End If
    End Function
    Public Function CheckIfTPkeyExists(ByVal key As Integer) As Boolean
        Try
            Dim str As String
            Dim dt As DataTable

            ' Soft-deleted partners (killed <> 0) count as missing. A query error also returns
            ' False.
            str = "SELECT * FROM tauschpartner WHERE killed = 0 AND key = " & key
            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Updates the stock row for the partner/carrier pair if one exists, otherwise inserts one. A
    ''' new row gets minvalue 0. Returns what the helper reports, or False on an exception.
    ''' </summary>
    Public Function AnfangsbestandSet(ByVal tp_key As Integer, ByVal lt_key As Integer, ByVal value As Integer) As Boolean
        Try
            ' Test auf Existenz
            Dim str As String
            Dim dt As DataTable
            Dim existing As Boolean

            str = "SELECT value FROM bestand WHERE tp_key = " & tp_key & " AND lt_key = " & lt_key

            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                existing = True
            Else
                existing = False
            End If

            If existing Then
                str = "UPDATE bestand  SET value = " & value & " WHERE tp_key = " & tp_key & " AND lt_key = " & lt_key
            Else
                ' On insert, minvalue starts at 0 so MeldebestandSet can later update it in place.
                str = "INSERT INTO bestand (tp_key, lt_key, value, minvalue) VALUES (" & tp_key & "," & lt_key & "," & value & ", 0)"
            End If
            Return DBSpecial.ExecuteNonQuery(str)

        Catch
            Return False
        End Try
    End Function

    Public Function AnfangsbestandKill(ByVal tp_key As Integer, ByVal lt_key As Integer) As Boolean
        Try
            Dim st As String = "DELETE FROM bestand WHERE tp_key = " & tp_key & " AND lt_key = " & lt_key
            Return DBSpecial.ExecuteNonQuery(st)
        Catch
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Same update-or-insert pattern as AnfangsbestandSet but for the reorder level. An inserted
    ''' row names no value column, so value takes whatever the table defines.
    ''' </summary>
    Public Function MeldebestandSet(ByVal tp_key As Integer, ByVal lt_key As Integer, ByVal value As Integer) As Boolean

        Try
            ' Test auf Existenz

            Dim str As String
            Dim dt As DataTable
            Dim existing As Boolean

            str = "SELECT minvalue FROM bestand WHERE tp_key = " & tp_key & " AND lt_key = " & lt_key

            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                existing = True
            Else
                existing = False
            End If


            If existing Then
                str = "UPDATE bestand  SET minvalue = " & value & " WHERE tp_key = " & tp_key & " AND lt_key = " & lt_key
            Else
                str = "INSERT INTO bestand (tp_key, lt_key, minvalue) VALUES (" & tp_key & "," & lt_key & "," & value & ")"
            End If
            Return DBSpecial.ExecuteNonQuery(str)
        Catch
            Return False
        End Try
    End Function


    Public Function SystemGetString(ByVal key As String) As String
        Try
            Dim str As String
            Dim dt As DataTable
            ' Keys are matched in lower case. "DocPath" is read from the same row that SystemSet
            ' writes for any spelling of that key. A missing row or a query error both give an
            ' empty string.
            key = key.ToLower
            str = "SELECT * FROM system WHERE key = '" & key.Replace("'", "''") & "'"
            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                Return dt.Rows(0).Item("value").ToString
            End If
            Return ""
        Catch
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' A missing or non-numeric entry gives 0. Callers such as getDBcheckIntervall and
    ''' LoadfrmMainStatus treat 0 as "not set".
    ''' </summary>
    Public Function SystemGetInt(ByVal key As String) As Integer

        Dim str As String = Database.SystemGetString(key)
        If IsNumeric(str) Then
            Return CInt(str)
        Else
            Return 0
        End If

    End Function
    ''' <summary>
    ''' Update-or-insert on the system table with the key lower-cased. When collectsql is passed,
    ''' the statement is appended to it with "; " instead of being run, and True is returned, so
    ''' several settings can be sent together later.
    ''' </summary>
    Public Function SystemSet(ByVal key As String, ByVal value As String, Optional ByRef collectsql As String = Nothing) As Boolean
        Try
            Dim str As String
            Dim dt As DataTable
            Dim existing As Boolean

            key = key.ToLower
            str = "SELECT * FROM system WHERE key = '" & key.Replace("'", "''") & "'"
            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                existing = True
            Else
                existing = False
            End If

            If existing Then
                str = "UPDATE system  SET value='" & SQLConform(value) & "' WHERE key = '" & key.Replace("'", "''") & "'"
            Else
                str = "INSERT INTO system (key, value) VALUES ('" & key.Replace("'", "''") & "','" & SQLConform(value) & "')"
            End If

            ' The existence check above still runs against the database when collecting. Two
            ' collected inserts for the same new key would therefore both be INSERTs.
            If IsNothing(collectsql) Then
                Return DBSpecial.ExecuteNonQuery(str)

            Else
                collectsql &= str & "; "
                Return True
            End If
        Catch
            Return False
        End Try
    End Function
    Public Function getDBcheckIntervall() As Integer
        ' Held to 5 to 60 seconds; a missing entry (0) or 90 both become 20.
        getDBcheckIntervall = SystemGetInt("dbcheckintervall")
        If Not (getDBcheckIntervall >= 5 And getDBcheckIntervall <= 60) Then
            getDBcheckIntervall = 20
        End If
    End Function

    ''' <summary>
    ''' Sets the lock flag on every row of the given table whose key is in the list. The list [3, 7,
    ''' 9] becomes "3,7,9" in the IN clause. Table name and keys go into the SQL unquoted.
    ''' </summary>
    Public Function LockRecord(ByVal Tablename As String, ByVal Key As List(Of Integer), ByVal Locked As Boolean) As Boolean
        Try
            Dim str As String
            Dim keys As String = ""
            ' generate keystring
            For Each k As Integer In Key

                ' The first key is added bare and each later key with a leading comma.
                keys = keys & IIf(keys <> "", "," & k, k)
            Next
            str = "UPDATE " & Tablename & " SET lock=" & IIf(Locked, 1, 0) & " WHERE key IN (" & keys & ")"
            Return DBSpecial.ExecuteNonQuery(str)
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Soft delete: sets killed to 1 or 0 for the listed keys. For tauschpartner this is the flag
    ''' CheckIfTPkeyExists filters on. The keystring is built the same way as in LockRecord.
    ''' </summary>
    Public Function killRecord(ByVal Tablename As String, ByVal Key As List(Of Integer), ByVal killed As Boolean) As Boolean
        Try
            Dim str As String
            Dim keys As String = ""
            ' generate keystring
            For Each k As Integer In Key
                keys = keys & IIf(keys <> "", "," & k, k)
            Next
            str = "UPDATE " & Tablename & " SET killed = " & IIf(killed, 1, 0) & " WHERE key IN (" & keys & ")"
            Return DBSpecial.ExecuteNonQuery(str)
        Catch
            Return False
        End Try
    End Function

    Public Sub RefreshCountMobileBuchungen()
        Dim str As String
        Dim dt As DataTable
        If IsNothing(Database) Then
            iCountMobileBuchungen = 0
        End If

        ' Counts every row of the mobile booking headers; session_id is fetched but not used for
        ' the count.
        str = "SELECT key, session_id FROM mobil_bewegungen_kopf"
        dt = Database.DBSpecial.GetDataset(str).Tables("table")
        iCountMobileBuchungen = dt.Rows.Count
        dt = Nothing

    End Sub
    ''' <summary>
    ''' Compares desktop connections plus mobile connections with the licensed number. With
    ''' LicenceNo 3: 1 mobile + 1 desktop gives 2 &lt; 3, so True; 2 mobile + 1 desktop gives 3, so
    ''' False. 3 mobile and no desktop connection is still True through the second branch.
    ''' </summary>
    Public Function LicenceSlotFree() As Boolean
        Dim lstCon As List(Of clsDBConnections)
        Dim iLPC As Integer = 0
        ' If the connections query fails, the list is Nothing and desktop connections count as 0.
        lstCon = ConnectionsGet()
        If Not IsNothing(lstCon) Then
            iLPC = lstCon.Count
        End If
        Database.RefreshCountMobileConnections()
        Dim imobile As Integer = Database.CountMobileConnections

        LicenceSlotFree = False
        If imobile + iLPC < Licence.LicenceNo Then
            LicenceSlotFree = True
        ElseIf imobile >= Licence.LicenceNo And iLPC = 0 Then
            LicenceSlotFree = True
        Else
            LicenceSlotFree = False
        End If

    End Function

    ''' <summary>
    ''' Removes document folders whose numeric name is no longer a key in the matching table. It
    ''' stops with an error message if the configured document root does not exist.
    ''' </summary>
    Public Sub cleanDocuments()
        Dim DocPath As String = Database.SystemGetString("DocPath")
        If Not IO.Directory.Exists(DocPath) Then
            MessageBox.Show(ml.getML("message052"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        KillDocumentsOfType(DocPath & "\tp", "tauschpartner", "key")
        KillDocumentsOfType(DocPath & "\lt", "ladungstraeger", "key")
        KillDocumentsOfType(DocPath & "\transaction", "bewegungen_kopf", "key")

    End Sub
    ''' <summary>
    ''' Example: folders 4, 5 and 9 exist and the table holds keys 4 and 9, so only folder 5 and its
    ''' contents are deleted.
    ''' </summary>
    Private Sub KillDocumentsOfType(ByVal DocPath As String, ByVal tablename As String, ByVal keyname As String)
        Dim KeysFromPath As List(Of Long) = GetAllDocumtKeysFromPath(DocPath)
        Dim KeysFromTable As List(Of Long) = GetAllKeys(tablename, keyname)
        KillValuesInListAFromListB(KeysFromPath, KeysFromTable)
        For Each k As Long In KeysFromPath
            KillPath(DocPath & "\" & k.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Deletes recursively; a failure, such as a file in use, only returns False and the loop goes
    ''' on with the next folder.
    ''' </summary>
    Private Function KillPath(ByVal path As String) As Boolean
        Try
            IO.Directory.Delete(path, True)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ListA is changed in place and becomes the keys not found in ListB. Remove drops only the
    ''' first match, so a key present twice in ListA would keep one copy. The loop ends early once
    ''' ListA is empty.
    ''' </summary>
    Private Sub KillValuesInListAFromListB(ByRef ListA As List(Of Long), ByVal ListB As List(Of Long))
        For Each l As Long In ListB
            If ListA.Count = 0 Then Exit Sub
            If ListA.Contains(l) Then
                ListA.Remove(l)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns an empty list when the folder is missing, so KillDocumentsOfType then deletes
    ''' nothing.
    ''' </summary>
    Public Function GetAllDocumtKeysFromPath(Path As String) As List(Of Long)
        GetAllDocumtKeysFromPath = New List(Of Long)
        If IO.Directory.Exists(Path) Then
            Dim keys() As String = IO.Directory.GetDirectories(Path)
            For key As Integer = 0 To keys.Length - 1
                ' Only folders whose last path part is numeric are considered, so other folders
                ' are never deleted. GetFileName finds that part after "\" and after Mono's "/".
                Dim keypart As String = IO.Path.GetFileName(keys(key))
                If IsNumeric(keypart) Then
                    GetAllDocumtKeysFromPath.Add(CLng(keypart))
                End If
            Next
            keys = Nothing
        End If

    End Function

    Public Function GetAllKeys(ByVal tablename As String, ByVal keyname As String) As List(Of Long)
        ' Reads only the first column of each row as Long; the ORDER BY has no effect on the set
        ' difference made from this list.
        Dim dt As DataTable = Database.DBSpecial.GetDataset("SELECT " & keyname & " FROM " & tablename & " ORDER BY " & keyname).Tables("table")
        Dim dummy As New List(Of Long)
        For Each row As DataRow In dt.Rows
            dummy.Add(CLng(row(0)))
        Next
        dt = Nothing
        Return dummy
    End Function
    ''' <summary>
    ''' Hard delete: removes the partners, then every movement header where either side is one of
    ''' them, then movements whose header is gone. Returns True once the statements ran, whatever
    ''' the helper reported for each.
    ''' </summary>
    Public Function killTauschpartner(ByVal Key As List(Of Integer)) As Boolean
        Try
            Dim str As String
            Dim keys As String = ""
            ' generate keystring
            For Each k As Integer In Key
                keys = keys & IIf(keys <> "", "," & k, k)
            Next
            str = "DELETE FROM tauschpartner WHERE key IN (" & keys & ")"
            DBSpecial.ExecuteNonQuery(str)
            str = "DELETE FROM bewegungen_kopf WHERE tp1_key IN (" & keys & ") OR tp2_key IN (" & keys & ")"
            DBSpecial.ExecuteNonQuery(str)
            CleanVerwaisteBewegungen()
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Hard delete: removes the carriers and their movements, then headers left without any
    ''' movement, so a booking that held only these carriers vanishes entirely.
    ''' </summary>
    Public Function killLadungstraeger(ByVal Key As List(Of Integer)) As Boolean
        Try
            Dim str As String
            Dim keys As String = ""
            ' generate keystring
            For Each k As Integer In Key
                keys = keys & IIf(keys <> "", "," & k, k)
            Next
            str = "DELETE FROM ladungstraeger WHERE key IN (" & keys & ")"
            DBSpecial.ExecuteNonQuery(str)
            str = "DELETE FROM bewegungen WHERE lt_key IN (" & keys & ")"  ' delete all movements using this cargo carrier
            DBSpecial.ExecuteNonQuery(str)
            CleanVerwaisteKoepfe()
            Return True

        Catch
            Return False
        End Try
    End Function

    Public Function CleanVerwaisteBewegungen(Optional ByVal InTransaction As Boolean = False) As Boolean
        Try
            Dim str As String
            ' The LEFT JOIN keeps movements whose header key finds no header row; all movements
            ' carrying such a key are deleted.
            str = "DELETE FROM bewegungen WHERE bewegungen_kopf_key IN (SELECT DISTINCT bewegungen.bewegungen_kopf_key FROM bewegungen LEFT OUTER JOIN bewegungen_kopf ON bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE bewegungen_kopf.key IS NULL)"  ' delete all movements without head
            Return DBSpecial.ExecuteNonQuery(str, -1, InTransaction, InTransaction)

        Catch
            Return False
        End Try

    End Function
    Public Function CleanVerwaisteKoepfe(Optional ByVal InTransaction As Boolean = False) As Boolean
        Try
            Dim str As String

            ' The mirror of CleanVerwaisteBewegungen: headers with no movement row pointing at
            ' them are deleted.
            str = "DELETE FROM bewegungen_kopf WHERE key IN (SELECT DISTINCT bewegungen_kopf.key FROM bewegungen_kopf LEFT OUTER JOIN bewegungen ON bewegungen_kopf.key = bewegungen.bewegungen_kopf_key WHERE bewegungen.bewegungen_kopf_key IS NULL)"  ' delete all heads without any movement
            Return DBSpecial.ExecuteNonQuery(str, -1, InTransaction, InTransaction)


        Catch
            Return False
        End Try

    End Function

    Public Function YoungestClient() As Boolean
        ' check if current object is the youngest connection
        YoungestClient = True
        Try
            Dim str As String
            Dim dt As DataTable
            str = "SELECT * FROM connections WHERE key > " & ClientID

            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                YoungestClient = False
                Exit Function
            End If

        Catch
            Return YoungestClient
        End Try
    End Function

    Public Sub KillDeadCons(ByVal DeadCons As List(Of clsDBConnections), ByVal SkippedSeconds As Long)
        For Each d As clsDBConnections In DeadCons
            ' The comparison is >=, so a connection exactly at the limit is also removed.
            If d.skippedseconds >= SkippedSeconds Then ' kills connection with inactivity of more than SkippedSeconds seconds
                ConnectionKill(CLng(d.id))
            End If
        Next
    End Sub

    Public Function ConnectionsGetDead() As List(Of clsDBConnections) '### 13.12.2013
        ' Static, so the list from the previous call survives. The first call finds nothing dead
        ' because this list starts empty.
        Static LastConn As New List(Of clsDBConnections)
        Dim CurConn As New List(Of clsDBConnections)
        Dim DeadConn As New List(Of clsDBConnections)
        CurConn = ConnectionsGet()
        If IsNothing(CurConn) Then
            Return DeadConn
        End If
        For Each c As clsDBConnections In CurConn
            For Each l As clsDBConnections In LastConn
                ' A connection counts as dead when its tick has not changed since the previous
                ' call; live clients avoid this by calling ConnectionTick. LastConn holds the same
                ' objects returned last time, so skippedseconds builds up: with an interval of 20,
                ' each further call with the tick still unchanged adds 20 more.
                If c.id = l.id And c.tick = l.tick Then
                    c.round = l.round + 1
                    c.skippedseconds = l.skippedseconds + iDBcheckIntervall
                    DeadConn.Add(c)
                    Exit For
                End If
            Next
        Next
        LastConn.Clear()
        ' A new list replaces the old one, so clearing CurConn next does not empty the saved
        ' snapshot.
        LastConn = New List(Of clsDBConnections)(CurConn)
        CurConn.Clear()
        If DeadConn.Count > 0 Then
            For Each d As clsDBConnections In DeadConn


            Next
        End If
        Return DeadConn
    End Function


    ''' <summary>
    ''' Reads every connection in key order and also sets CountConnections. On any error it returns
    ''' Nothing rather than an empty list, and callers check for that.
    ''' </summary>
    Public Function ConnectionsGet() As List(Of clsDBConnections) '### 13.12.2013
        iCountConnections = 0
        Dim connections As New List(Of clsDBConnections)
        Try
            Dim str As String
            Dim dt As DataTable
            str = "SELECT * FROM connections ORDER BY key"
            dt = DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                iCountConnections = dt.Rows.Count
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim co As New clsDBConnections
                    co.id = dt.Rows(i).Item("key").ToString
                    co.tick = CInt(dt.Rows(i).Item("tick").ToString)
                    If IsDBNull(dt.Rows(i).Item("benutzername")) Then
                        ' A NULL user name gets a fixed placeholder and a NULL logon time becomes
                        ' 0, so the list never holds DBNull values.
                        co.benutzername = "John Doe"
                    Else
                        co.benutzername = dt.Rows(i).Item("benutzername").ToString
                    End If

                    If IsDBNull(dt.Rows(i).Item("logon_time")) Then
                        co.logon_time = 0
                    Else
                        co.logon_time = CLng(dt.Rows(i).Item("logon_time"))
                    End If

                    connections.Add(co)
                    co = Nothing
                Next
            End If
            Return connections
        Catch
            iCountConnections = 0
            Return Nothing
        End Try
    End Function


    Public Function ConnectionAdd() As Long  '### 20.11.2013
        Dim key As Long = 0
        ' A new connection starts with tick 0; ConnectionTick then raises it on each call. The
        ' logon time is stored as a timestamp number of the current time.
        Dim str As String = "INSERT INTO connections (tick, benutzername, logon_time) VALUES (0,'" & CStr(DBBenutzer.benutzername).Replace("'", "''") & "', " & GetTimestamp(Now) & ")"
        ' key is handed to the helper and its value afterwards becomes the result; the list is
        ' then read again so CountConnections includes the new row.
        DBSpecial.ExecuteNonQuery(str, key)
        ConnectionAdd = key
        ConnectionsGet()

    End Function

    Public Function ConnectionTick(ByVal id As Long) As Boolean  '### 20.11.2013
        Try
            Dim str As String = "UPDATE connections SET tick = tick+1 WHERE key = " & id
            Return DBSpecial.ExecuteNonQuery(str)
        Catch
            Return False
        End Try
    End Function

    Public Function ConnectionKill(ByVal id As Long) As Boolean  '### 20.11.2013
        Try
            Dim str As String = "DELETE FROM connections WHERE key = " & id
            Return DBSpecial.ExecuteNonQuery(str)

        Catch
            Return False
        End Try
    End Function

    Public Sub RefreshCountMobileConnections()
        Dim str As String
        Dim dt As DataTable
        If IsNothing(Database) Then
            iCountMobileConnections = 0
        End If

        ' Only pairings where both tokens are exactly 8 characters long count as connected
        ' devices.
        str = "SELECT key FROM mobil_connections WHERE LENGTH(token) = 8 AND LENGTH(mobil_token) = 8 "
        dt = Database.DBSpecial.GetDataset(str).Tables("table")
        iCountMobileConnections = dt.Rows.Count
        dt = Nothing
    End Sub
    Public Function MobilConLoadAll(ByVal BenutzerList As List(Of clsBenutzer)) As List(Of clsMobileconnection)
        ' Called first so the lastcontact values read below are current.
        MobilConRefreshLastContact()
        Dim mcL As New List(Of clsMobileconnection)
        Try
            Dim str As String
            Dim dt As DataTable
            str = "SELECT key, tag, mobilename, benutzer_key, enddate, startdate, token, mobil_token, lastcontact FROM mobil_connections "
            dt = Database.DBSpecial.GetDataset(str).Tables("table")
            If dt.Rows.Count > 0 Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    ' The owning user is looked up in the passed list by benutzer_key; enddate and
                    ' startdate are stored as timestamps and turned into dates.
                    Dim user As clsBenutzer = clsBenutzer.GetBenutzer(BenutzerList, CLng(dt.Rows(i).Item("benutzer_key")))
                    Dim mc As New clsMobileconnection(user, dt.Rows(i).Item("tag").ToString, GetDateFromTimestamp(CLng(dt.Rows(i).Item("enddate"))))
                    mc.Key = CLng(dt.Rows(i).Item("key"))
                    mc.Mobilename = dt.Rows(i).Item("mobilename").ToString
                    mc.Mobil_token = dt.Rows(i).Item("mobil_token").ToString
                    mc.Startdate = GetDateFromTimestamp(CLng(dt.Rows(i).Item("startdate")))
                    mc.Token = dt.Rows(i).Item("token").ToString
                    Try
                        ' A NULL or unparsable lastcontact becomes 1 January 2000, so one bad
                        ' value does not drop the device. Any other row error returns Nothing for
                        ' the whole list.
                        mc.Lastcontact = If(IsDBNull(dt.Rows(i).Item("lastcontact")), DateSerial(2000, 1, 1), GetDateFromTimestring(CStr(dt.Rows(i).Item("lastcontact"))))
                    Catch ex As Exception
                        mc.Lastcontact = DateSerial(2000, 1, 1)
                    End Try
                    mcL.Add(mc)
                Next
            End If

        Catch ex As Exception
            Return Nothing
        End Try
        Return mcL
    End Function


    Public Sub ServiceRun()
        ' vrwaiste Werte löschen
        CleanVerwaisteBewegungen()
        ' Orphan movements and orphan headers are removed before the engine-specific maintenance.
        ' PostgreSQL gets a single VACUUM ANALYZE, SQLite gets VACUUM then ANALYZE, and an
        ' undefined type gets only the cleanup.
        CleanVerwaisteKoepfe()
        Dim sql As String = ""
        If eDBType = DBTypes.PostgreSQL Then
            sql = "VACUUM ANALYZE"
            DBSpecial.ExecuteNonQuery(sql)
        ElseIf eDBType = DBTypes.SQLite Then
            sql = "VACUUM"
            DBSpecial.ExecuteNonQuery(sql)
            sql = "ANALYZE"
            DBSpecial.ExecuteNonQuery(sql)
        End If

    End Sub

#Region "framestates"
    Public Sub SavefrmMainStatus()
        Try
            ' Every value is saved under a key carrying the user's key, so each user gets their
            ' own layout. An error at any step skips the remaining values silently.
            Database.SystemSet("frmMainState|benutzerkey_" & DBBenutzer.key, CInt(frmMain.WindowState))
            Database.SystemSet("frmMainLeft|benutzerkey_" & DBBenutzer.key, frmMain.Left)
            Database.SystemSet("frmMainTop|benutzerkey_" & DBBenutzer.key, frmMain.Top)
            Database.SystemSet("frmMainWidth|benutzerkey_" & DBBenutzer.key, frmMain.Width)
            Database.SystemSet("frmMainHeight|benutzerkey_" & DBBenutzer.key, frmMain.Height)

            Database.SystemSet("SplitContainer1|benutzerkey_" & DBBenutzer.key, frmMain.SplitContainer1.SplitterDistance)
            Database.SystemSet("SplitContainer2|benutzerkey_" & DBBenutzer.key, frmMain.SplitContainer2.SplitterDistance)
            Database.SystemSet("SplitContainer7|benutzerkey_" & DBBenutzer.key, frmMain.SplitContainer7.SplitterDistance)
        Catch ex As Exception
        End Try
    End Sub
    Public Sub LoadfrmMainStatus()
        ' WindowState is only applied for 0 to 2, the three FormWindowState values. Every other
        ' setting treats 0 as "not saved", so a stored Left of 0 is never restored.
        Dim i As Double = Database.SystemGetInt("frmMainState|benutzerkey_" & DBBenutzer.key)
        If i >= 0 And i <= 2 Then
            frmMain.WindowState = CInt(i)
        End If

        i = Database.SystemGetInt("frmMainLeft|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.Left = CInt(i)
        End If
        i = Database.SystemGetInt("frmMainTop|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.Top = CInt(i)
        End If
        i = Database.SystemGetInt("frmMainWidth|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.Width = CInt(i)
        End If
        i = Database.SystemGetInt("frmMainHeight|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.Height = CInt(i)
        End If

        i = Database.SystemGetInt("SplitContainer1|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.SplitContainer1.SplitterDistance = CInt(i)
        End If
        i = Database.SystemGetInt("SplitContainer2|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.SplitContainer2.SplitterDistance = CInt(i)
        End If
        i = Database.SystemGetInt("SplitContainer7|benutzerkey_" & DBBenutzer.key)
        If i <> 0 Then
            frmMain.SplitContainer7.SplitterDistance = CInt(i)
        End If


    End Sub

#End Region
    ''' <summary>
    ''' The mobile app writes lastcontact into mobil_connections itself at each contact. Nothing else
    ''' in the database tells when a device was last seen (the mobile bookings carry no device), so
    ''' the SELECT in MobilConLoadAll already reads the current value and there is nothing to update.
    ''' </summary>
    Public Sub MobilConRefreshLastContact()
    End Sub
End Class

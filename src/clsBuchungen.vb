''' <summary>
''' Keeps a booking header and its list of movement lines in memory, and mirrors them to the tables
''' bewegungen_kopf and bewegungen. Load fills the header fields, both exchange partners and the
''' lines from the database. Callers then change fields or lines and call UpdateComplete, which
''' works in one transaction: it deletes stored lines no longer in the list, writes the header
''' through UpdateKopf, then writes the lines through UpdateBewegungen. The header key ikopf_key
''' ties these steps together: 0 means no row exists yet, and UpdateKopf's insert must fill it
''' before any line is written. A booking whose lines carry no counts is not stored, and if it was
''' stored before, it is deleted.
''' </summary>
Public Class clsBuchung
    ''' <summary>
    ''' Header row key. It stays 0 until Load sets it or UpdateKopf inserts the row, and every SQL
    ''' statement here selects by it.
    ''' </summary>
    Private ikopf_key As Integer
    Private sbelegnr As String
    Private stext As String
    Private dtzeit As Date
    Private screate_user As String
    Private dtcreate_time As Date
    Private sedit_user As String
    Private dtedit_time As Date
    Private suserfield1 As String
    Private suserfield2 As String
    Private suserfield3 As String
    ''' <summary>
    ''' Mirrors the lock column. Load reads it and Locking sets it, but UpdateKopf never writes it.
    ''' </summary>
    Private block As Boolean

    ''' <summary>
    ''' A line whose bewegung_key is above 0 is an existing row, 0 is not yet inserted, and -1 had
    ''' its row deleted by UpdateBewegungen; given counts again, it is inserted anew.
    ''' </summary>
    Public bewegungen As New List(Of clsBewegung)
    ''' <summary>
    ''' Exchange partners whose keys are written to tp1_key and tp2_key. The constructors and Load
    ''' fill them by key.
    ''' </summary>
    Public tp1 As New clsTauschpartner
    Public tp2 As New clsTauschpartner

    Public Property lock() As Boolean
        Get
            Return block
        End Get
        Set(ByVal lock As Boolean)
            block = lock
        End Set
    End Property

    Public Property userfield1() As String
        Get
            Return suserfield1
        End Get
        Set(ByVal userfield1 As String)
            suserfield1 = userfield1
        End Set
    End Property

    Public Property userfield2() As String
        Get
            Return suserfield2
        End Get
        Set(ByVal userfield2 As String)
            suserfield2 = userfield2
        End Set
    End Property

    Public Property userfield3() As String
        Get
            Return suserfield3
        End Get
        Set(ByVal userfield3 As String)
            suserfield3 = userfield3
        End Set
    End Property

    Public ReadOnly Property kopf_key() As Integer
        Get
            Return ikopf_key
        End Get
    End Property

    Public Property belegnr() As String
        Get
            Return sbelegnr
        End Get
        Set(ByVal belegnr As String)
            sbelegnr = belegnr
        End Set
    End Property

    Public Property text() As String
        Get
            Return stext
        End Get
        Set(ByVal text As String)
            stext = text
        End Set
    End Property

    Public Property zeit() As Date
        Get
            Return dtzeit
        End Get
        Set(ByVal zeit As Date)
            dtzeit = zeit
        End Set
    End Property

    Public ReadOnly Property create_user() As String
        Get
            Return screate_user
        End Get
    End Property

    Public ReadOnly Property create_time() As Date
        Get
            Return dtcreate_time
        End Get
    End Property

    Public ReadOnly Property edit_user() As String
        Get
            Return sedit_user
        End Get
    End Property

    Public ReadOnly Property edit_time() As Date
        Get
            Return dtedit_time
        End Get
    End Property

    ''' <summary>
    ''' Makes an unsaved booking. UpdateKopf keeps a create_user given here on insert, while an
    ''' empty one is replaced there by the current user and time.
    ''' </summary>
    Public Sub New(Optional ByVal create_user As String = "", Optional ByVal create_time As Date = Nothing)

        ikopf_key = 0
        sbelegnr = ""
        stext = ""
        ' The date for timestamp 0 serves as the unset value for the date fields of a new booking.
        dtzeit = GetDateFromTimestamp(0)
        screate_user = create_user
        If IsNothing(create_time) = True Then
            dtcreate_time = GetDateFromTimestamp(0)
        Else
            dtcreate_time = create_time
        End If
        sedit_user = ""
        dtedit_time = GetDateFromTimestamp(0)
        suserfield1 = ""
        suserfield2 = ""
        suserfield3 = ""
        block = False

    End Sub

    ''' <summary>
    ''' Makes an unsaved booking and loads both exchange partners by key, so UpdateKopf can write
    ''' their keys.
    ''' </summary>
    Public Sub New(ByVal tp1_key As Integer, ByVal tp2_key As Integer)

        ikopf_key = 0
        sbelegnr = ""
        stext = ""
        dtzeit = GetDateFromTimestamp(0)
        screate_user = ""
        dtcreate_time = GetDateFromTimestamp(0)
        sedit_user = ""
        dtedit_time = GetDateFromTimestamp(0)

        Me.tp1.Load(tp1_key)
        Me.tp2.Load(tp2_key)

        suserfield1 = ""
        suserfield2 = ""
        suserfield3 = ""
        block = False

    End Sub

    Public Sub New(ByVal tp1_key As Integer, ByVal tp2_key As Integer, ByVal Zeit As Date)

        ikopf_key = 0
        sbelegnr = ""
        stext = ""
        ' When the system setting BuchungOhneZeit is "1", only the date part is kept, so 14:30
        ' becomes 00:00 of the same day; any other setting keeps the full time.
        dtzeit = IIf(Database.SystemGetString("BuchungOhneZeit") = "1", Zeit.Date, Zeit)
        screate_user = ""
        dtcreate_time = GetDateFromTimestamp(0)
        sedit_user = ""
        dtedit_time = GetDateFromTimestamp(0)

        Me.tp1.Load(tp1_key)
        Me.tp2.Load(tp2_key)

        suserfield1 = ""
        suserfield2 = ""
        suserfield3 = ""
        block = False

    End Sub

    ''' <summary>
    ''' Wraps the values in a new clsBewegung, which looks up the carrier's short name. Pass
    ''' bewegung_key 0 for a line that is not yet stored.
    ''' </summary>
    Public Sub AddBewegung(ByVal bewegung_key As Integer,
                           ByVal lt_key As Integer,
                           ByVal tp1_lt As Integer,
                           ByVal tp1_lt_multi As Integer,
                           ByVal tp2_lt As Integer,
                           ByVal tp2_lt_multi As Integer,
                           ByVal bemerkung As String,
                           Optional ByVal valid_key As Integer = 0)

        Me.bewegungen.Add(New clsBewegung(bewegung_key, lt_key, tp1_lt, tp1_lt_multi, tp2_lt, tp2_lt_multi, bemerkung, valid_key))

    End Sub

    Public Sub AddBewegung(ByVal bewegung As clsBewegung)

        Me.bewegungen.Add(bewegung)

    End Sub

    ''' <summary>
    ''' Only removes the line from the list. Its row stays in the database until UpdateComplete runs
    ''' DeleteErasedBewegungen, which deletes rows whose key is no longer listed.
    ''' </summary>
    Public Sub RemoveBewegung(ByVal bewegung As clsBewegung)

        Me.bewegungen.Remove(bewegung)

    End Sub

    ''' <summary>
    ''' Returns True when both queries and all conversions succeed. Any exception, such as a column
    ''' that cannot be converted, gives False and leaves the fields assigned so far as they are.
    ''' </summary>
    Public Function Load(ByVal kopf_key As Integer) As Boolean

        Try
            Dim dt As DataTable
            Dim sql As String
            ' The key is taken before the query, so it is set even when no header row matches.
            ikopf_key = kopf_key

            sql = "SELECT * FROM bewegungen_kopf WHERE key = " & ikopf_key
            dt = Database.DBSpecial.GetDataset(sql, False).Tables("table")
            If dt.Rows.Count > 0 Then
                ' If several rows matched, the last row's values would remain.
                For n = 0 To dt.Rows.Count - 1
                    sbelegnr = dt.Rows(n)("belegnr").ToString
                    stext = dt.Rows(n)("text").ToString
                    ' Times are stored as numeric timestamps and parsed from text with CLng, so an
                    ' empty value throws and Load returns False.
                    dtzeit = GetDateFromTimestamp(CLng(dt.Rows(n)("zeit").ToString))
                    screate_user = dt.Rows(n)("create_user").ToString
                    dtcreate_time = GetDateFromTimestamp(CLng(dt.Rows(n)("create_time").ToString))
                    sedit_user = dt.Rows(n)("edit_user").ToString
                    dtedit_time = GetDateFromTimestamp(CLng(dt.Rows(n)("edit_time").ToString))
                    tp1.Load(CInt(dt.Rows(n)("tp1_key")))
                    tp2.Load(CInt(dt.Rows(n)("tp2_key")))
                    suserfield1 = dt.Rows(n)("userfield1").ToString
                    suserfield2 = dt.Rows(n)("userfield2").ToString
                    suserfield3 = dt.Rows(n)("userfield3").ToString
                    block = CBool(dt.Rows(n)("lock"))
                Next

            End If

            sql = "SELECT * FROM bewegungen WHERE bewegungen_kopf_key = " & kopf_key
            dt = Database.DBSpecial.GetDataset(sql, False).Tables("table")
            If dt.Rows.Count > 0 Then
                ' Each row is appended to whatever bewegungen already holds and keeps its database
                ' key, so a later save updates it instead of inserting it.
                For n = 0 To dt.Rows.Count - 1
                    Call AddBewegung(CInt(dt.Rows(n)("key")),
                                     CInt(dt.Rows(n)("lt_key")),
                                     CInt(dt.Rows(n)("tp1_lt")),
                                     CInt(dt.Rows(n)("tp1_lt_multi")),
                                     CInt(dt.Rows(n)("tp2_lt")),
                                     CInt(dt.Rows(n)("tp2_lt_multi")),
                                     CStr(dt.Rows(n)("bemerkung")),
                                     CInt(dt.Rows(n)("valid_key")))
                Next
            End If

            Load = True
        Catch
            Load = False
            Exit Function
        End Try

    End Function

    ''' <summary>
    ''' lock takes the requested value once the database reports the row changed.
    ''' </summary>
    Public Function Locking(ByVal Locked As Boolean) As Boolean

        ' LockRecord takes a list of key values; here it holds only the header key.
        Dim keys As New List(Of Integer)
        keys.Add(ikopf_key)
        Locking = Database.LockRecord("bewegungen_kopf", keys, Locked)
        If Locking Then block = Locked

    End Function

    ''' <summary>
    ''' Returns True when everything was saved or nothing needed saving. It returns False when the
    ''' header or a line failed, and in that case the booking's header and lines are deleted.
    ''' </summary>
    Public Function UpdateComplete() As Boolean

        'Alle Buchungen, die keine Palettenbewegungen enthalten, werden nicht in der DB gespeichert
        If IsThereAnyBewegung() = False Then
            ' A header that was never inserted needs no database work, so no transaction is
            ' opened.
            If ikopf_key = 0 Then
                Return True
            Else
                ' A stored booking that lost all its counts is deleted together with its lines,
                ' and then the orphan clean-ups run in the same transaction.
                Database.Transaction(True)
                Call DeleteBuchung(True)
                Call Database.CleanVerwaisteKoepfe(True)
                Call Database.CleanVerwaisteBewegungen(True)
                Database.Transaction(False)
                Return True
            End If
        End If

        Database.Transaction(True)
        ' Removes the rows of lines dropped with RemoveBewegung before the remaining lines are
        ' written. For an unsaved header (key 0) it returns at once.
        Call DeleteErasedBewegungen(True)
        ' For a new header the insert fills ikopf_key, which UpdateBewegungen needs because it
        ' returns False on key 0.
        If UpdateKopf(True) = True Then
            If UpdateBewegungen(True) = False Then
                ' A failed line write deletes the whole booking, header and lines, before the
                ' transaction is closed and False is returned.
                Call DeleteBuchung(True)
                Call Database.CleanVerwaisteKoepfe(True)
                Call Database.CleanVerwaisteBewegungen(True)
                Database.Transaction(False)
                Return False
            End If
        Else
            ' A failed header write also deletes any header and lines already stored under
            ' ikopf_key.
            Call DeleteBuchung(True)
            Call Database.CleanVerwaisteKoepfe(True)
            Database.Transaction(False)
            Return False
        End If
        Database.Transaction(False)
        Return True

    End Function

    ''' <summary>
    ''' Deletes the header row and then all its lines by ikopf_key. The result only reports whether
    ''' an exception was thrown, not how many rows were removed.
    ''' </summary>
    Public Function DeleteBuchung(Optional ByVal InTransaction As Boolean = False) As Boolean

        Try
            Dim sql As String
            sql = "DELETE FROM bewegungen_kopf WHERE key = " & ikopf_key
            Database.DBSpecial.ExecuteNonQuery(sql, -1, InTransaction, InTransaction)
            sql = "DELETE FROM bewegungen WHERE bewegungen_kopf_key = " & ikopf_key
            Database.DBSpecial.ExecuteNonQuery(sql, -1, InTransaction, InTransaction)
        Catch
            Return False
        End Try
        Return True

    End Function

    Private Function DeleteErasedBewegungen(Optional ByVal InTransaction As Boolean = False) As Boolean

        ' A header that is not yet stored has no lines in the database to prune.
        If ikopf_key = 0 Then
            Return True
        End If

        Try
            Dim strKeys As String
            Dim sql As String

            strKeys = ""
            ' Collects the keys of lines still stored. Lines at 0 and -1 have no row and are left
            ' out.
            For Each bew As clsBewegung In bewegungen
                If bew.bewegung_key > 0 Then
                    If strKeys <> "" Then
                        strKeys &= ","
                    End If
                    strKeys &= bew.bewegung_key
                End If
            Next

            sql = "DELETE FROM bewegungen WHERE bewegungen_kopf_key = " & ikopf_key
            ' With stored keys 12 and 15 the statement ends in key NOT IN (12,15). With no stored
            ' keys, every line of this header is deleted.
            If strKeys <> "" Then sql &= " AND key NOT IN (" & strKeys & ")"
            Database.DBSpecial.ExecuteNonQuery(sql, -1, InTransaction, InTransaction)
        Catch
            Return False
        End Try
        Return True

    End Function

    Public Function UpdateKopf(Optional ByVal InTransaction As Boolean = False) As Boolean

        Try
            Dim sql As String
            ' The edit user and time are refreshed on every save, for insert and update alike.
            dtedit_time = Now()
            sedit_user = DBBenutzer.benutzername
            ' A nonzero key means the row exists. The UPDATE rewrites every column, including the
            ' creation fields, but not lock.
            If ikopf_key <> 0 Then
                sql = "UPDATE bewegungen_kopf " & _
                      " SET belegnr = '" & SQLConform(sbelegnr) & "'" & _
                      ", text = '" & SQLConform(stext) & "'" & _
                      ", zeit = " & GetTimestamp(dtzeit) & _
                      ", tp1_key = " & tp1.key & _
                      ", tp2_key = " & tp2.key & _
                      ", create_user = '" & SQLConform(screate_user) & "'" & _
                      ", create_time = " & GetTimestamp(dtcreate_time) & _
                      ", edit_user = '" & SQLConform(sedit_user) & "'" & _
                      ", edit_time = " & GetTimestamp(dtedit_time) & _
                      ", userfield1 = '" & SQLConform(suserfield1) & "'" & _
                      ", userfield2 = '" & SQLConform(suserfield2) & "'" & _
                      ", userfield3 = '" & SQLConform(suserfield3) & "'" & _
                      " WHERE key = " & ikopf_key
            Else

                ' An empty creator means none was given, so the current user and time are recorded
                ' on insert.
                If screate_user = "" Then
                    dtcreate_time = Now()
                    screate_user = DBBenutzer.benutzername
                End If

                sql = "INSERT INTO bewegungen_kopf " & _
                      "(belegnr, text, zeit, tp1_key, tp2_key, create_user, create_time, edit_user, edit_time, userfield1, userfield2, userfield3) VALUES " & _
                      "('" & SQLConform(sbelegnr) & "', '" & SQLConform(stext) & "', " & GetTimestamp(dtzeit) & ", " & Me.tp1.key & ", " & Me.tp2.key & ", '" & SQLConform(screate_user) & "', " & GetTimestamp(dtcreate_time) & ", '" & SQLConform(sedit_user) & "', " & GetTimestamp(dtedit_time) & ", '" & SQLConform(suserfield1) & "', '" & SQLConform(suserfield2) & "', '" & SQLConform(suserfield3) & "')"
            End If
            ' When ikopf_key is 0, this argument receives the new header key, the same way it does
            ' for lines; UpdateBewegungen depends on that key.
            Database.DBSpecial.ExecuteNonQuery(sql, ikopf_key, InTransaction, InTransaction)
        Catch
            Return False
        End Try
        Return True

    End Function

    Public Function UpdateBewegungen(Optional ByVal InTransaction As Boolean = False) As Boolean

        ' Lines need a stored header key. UpdateComplete calls UpdateKopf first so that this check
        ' passes.
        If ikopf_key = 0 Then
            Return False
        End If

        Dim success As Boolean
        Dim sql As String
        success = True

        ' Opens its own transaction only when the caller has none. The statements below always run
        ' with both transaction flags set.
        If InTransaction = False Then
            Database.Transaction(True)
        End If

        'Bewegungen auflisten
        For Each bewegung As clsBewegung In bewegungen
            ' Lines without a load carrier are skipped entirely: they are not inserted, updated or
            ' deleted, even if they carry counts.
            If bewegung.lt_key <> 0 Then

                Try
                    If bewegung.bewegung_key > 0 Then

                        If bewegung.IsBewegung() = False Then 'Keine Bewegung -> Bewegungspositionen löschen in der DB
                            ' Example: a line with key 37 whose tp1_lt and tp2_lt are both 0 has
                            ' its row deleted, and its key becomes -1.
                            sql = "DELETE FROM bewegungen WHERE key =" & bewegung.bewegung_key
                            bewegung.bewegung_key = -1
                        Else
                            'Bewegungen haben einen Schlüssel -> Updaten
                            sql = "UPDATE bewegungen " & _
                                  " SET bewegungen_kopf_key = " & ikopf_key & _
                                  ", lt_key = " & bewegung.lt_key & _
                                  ", tp1_lt = " & bewegung.tp1_lt & _
                                  ", tp1_lt_multi = " & bewegung.tp1_lt_multi & _
                                  ", tp2_lt = " & bewegung.tp2_lt & _
                                  ", tp2_lt_multi = " & bewegung.tp2_lt_multi & _
                                  ", bemerkung = '" & SQLConform(bewegung.bemerkung) & "' WHERE key = " & bewegung.bewegung_key
                        End If

                    Else
                        ' A new or deleted line without any count is not inserted. This is the same
                        ' test as IsBewegung. Otherwise key 0 lets ExecuteNonQuery return the new key.
                        If bewegung.tp1_lt = 0 And bewegung.tp2_lt = 0 Then
                            ' An empty statement marks a line with nothing to write.
                            sql = ""
                        Else
                            'Bewegungen haben keinen Schlüssel -> Einfügen
                            bewegung.bewegung_key = 0
                            sql = "INSERT INTO bewegungen (bewegungen_kopf_key, lt_key, tp1_lt, tp1_lt_multi, tp2_lt, tp2_lt_multi, bemerkung) VALUES (" & _
                                     ikopf_key & ", " & _
                                     bewegung.lt_key & ", " & _
                                     bewegung.tp1_lt & ", " & _
                                     bewegung.tp1_lt_multi & ", " & _
                                     bewegung.tp2_lt & ", " & _
                                     bewegung.tp2_lt_multi & ", '" & _
                                     SQLConform(bewegung.bemerkung) & "')"
                        End If

                    End If

                    If sql <> "" Then
                        ' The key property is passed so that an inserted line receives its new
                        ' key, and the next save updates it instead of inserting it again. Neither
                        ' statement writes valid_key.
                        Database.DBSpecial.ExecuteNonQuery(sql, bewegung.bewegung_key, True, True)
                    End If

                Catch
                    'DB-Fehler beim Update der Positionen. Return False, damit die Transaction gerollbackt wird
                    success = False
                End Try
            End If
        Next

        ' Closes only a transaction that this method opened itself.
        If InTransaction = False Then
            Database.Transaction(False)
        End If
        ' False if any single line failed; the remaining lines were still attempted.
        Return success

    End Function

    ''' <summary>
    ''' True as soon as one line has a nonzero count on either side. lt_key is not checked, so a
    ''' line without a carrier can keep a booking stored even though UpdateBewegungen writes nothing
    ''' for that line.
    ''' </summary>
    Public Function IsThereAnyBewegung() As Boolean

        For Each bewegung As clsBewegung In bewegungen
            If bewegung.IsBewegung() Then
                Return True
            End If
        Next
        Return False

    End Function
End Class

''' <summary>
''' One movement line: a load carrier key, counts and multipliers for each exchange partner, a
''' remark and its database key.
''' </summary>
Public Class clsBewegung
    Private ibewegung_key As Integer
    Private ilt_key As Integer
    Private itp1_lt As Integer
    Private itp1_lt_multi As Integer
    Private itp2_lt As Integer
    Private itp2_lt_multi As Integer
    Private sbemerkung As String
    ''' <summary>
    ''' Short name of the carrier for display, fetched in the constructor and never written to the
    ''' database.
    ''' </summary>
    Private skurzbez_lt As String
    Private _valid_key As Integer
    Public ReadOnly Property valid_key() As Integer
        Get
            Return _valid_key
        End Get
    End Property

    Public Property kurzbez_lt() As String
        Get
            Return skurzbez_lt
        End Get
        Set(ByVal kurzbez_lt As String)
            skurzbez_lt = kurzbez_lt
        End Set
    End Property

    Public Property bewegung_key() As Integer
        Get
            Return ibewegung_key
        End Get
        Set(ByVal bewegung_key As Integer)
            ibewegung_key = bewegung_key
        End Set
    End Property

    Public Property lt_key() As Integer
        Get
            Return ilt_key
        End Get
        Set(ByVal lt_key As Integer)
            ilt_key = lt_key
        End Set
    End Property

    Public Property tp1_lt() As Integer
        Get
            Return itp1_lt
        End Get
        Set(ByVal tp1_lt As Integer)
            itp1_lt = tp1_lt
        End Set
    End Property

    Public Property tp1_lt_multi() As Integer
        Get
            Return itp1_lt_multi
        End Get
        Set(ByVal tp1_lt_multi As Integer)
            ' Multipliers are held at 1 or more, so 0 or -3 becomes 1.
            If tp1_lt_multi < 1 Then
                tp1_lt_multi = 1
            End If
            itp1_lt_multi = tp1_lt_multi
        End Set
    End Property

    Public Property tp2_lt() As Integer
        Get
            Return itp2_lt
        End Get
        Set(ByVal tp2_lt As Integer)
            itp2_lt = tp2_lt
        End Set
    End Property

    Public Property tp2_lt_multi() As Integer
        Get
            Return itp2_lt_multi
        End Get
        Set(ByVal tp2_lt_multi As Integer)
            If tp2_lt_multi < 1 Then
                tp2_lt_multi = 1
            End If
            itp2_lt_multi = tp2_lt_multi
        End Set
    End Property

    Public Property bemerkung() As String
        Get
            Return sbemerkung
        End Get
        Set(ByVal bemerkung As String)
            sbemerkung = bemerkung
        End Set
    End Property

    Public Sub New(ByVal bewegung_key As Integer,
                    ByVal lt_key As Integer,
                    ByVal tp1_lt As Integer,
                    ByVal tp1_lt_multi As Integer,
                    ByVal tp2_lt As Integer,
                    ByVal tp2_lt_multi As Integer,
                    ByVal bemerkung As String,
                    ByVal valid_key As Integer)

        ibewegung_key = bewegung_key
        ilt_key = lt_key
        itp1_lt = tp1_lt
        ' The constructor assigns the multipliers directly, so values below 1 from the database
        ' bypass the setters' clamp.
        itp1_lt_multi = tp1_lt_multi
        itp2_lt = tp2_lt
        itp2_lt_multi = tp2_lt_multi
        sbemerkung = bemerkung

        ' One carrier lookup per line, so Load runs an extra load for every stored row.
        Dim lt As New clsLadungstraeger
        lt.Load(lt_key)
        skurzbez_lt = lt.kurzbez
        lt = Nothing

        _valid_key = valid_key

    End Sub

    Public Function IsBewegung() As Boolean

        ' Only the counts decide; the multipliers and lt_key play no part. A negative count such
        ' as -2 also counts as a movement.
        If itp1_lt = 0 And itp2_lt = 0 Then
            Return False
        Else
            Return True
        End If

    End Function
End Class

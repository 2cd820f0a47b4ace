Imports Npgsql

Public Class clsDBPostgreSQL
    Implements IDBSpecial

    ''' <summary>
    ''' The shared connection that TestConnection, DBRefresh, GetDataset, FillDatasetWithDataAdapter
    ''' and ExecuteNonQuery open and close around their work. It is Nothing when the constructor
    ''' failed.
    ''' </summary>
    Private DBConnection As NpgsqlConnection
    Private sDBName As String
    Private sDBserver As String
    Private sDBport As String
    Private sDBusername As String
    Private sDBpassword As String
    ''' <summary>
    ''' Set only when the constructor fails. TestConnection then returns this message instead of
    ''' trying to connect.
    ''' </summary>
    Private _sErrorText As String

    ''' <summary>
    ''' Joins the stored fields as they stand, without quoting, into an Npgsql connection string
    ''' with a 120-second command timeout. The constructor and both data adapters use it.
    ''' </summary>
    Function constring() As String Implements IDBSpecial.constring
        Dim ret As String = "Server= " & sDBserver & ";"
        ret = ret & "Port= " & sDBport & ";"
        ret = ret & "Username= " & sDBusername & ";"
        ret = ret & "Password= " & sDBpassword & ";"
        ret = ret & "Database= " & sDBName & ";"
        ret = ret & "CommandTimeout=120;"
        Return ret
    End Function


    Public Sub New(ByVal DBname As String, ByVal DBServer As String, ByVal DBport As String, ByVal DBusername As String, ByVal DBpassword As String)
        sDBName = DBname
        sDBserver = DBServer
        sDBport = DBport
        sDBusername = DBusername
        sDBpassword = DBpassword
        ' Creating the connection parses the string. If that throws, every field is blanked and
        ' the connection is left Nothing, so TestConnection later reports _sErrorText.
        Try
            DBConnection = New NpgsqlConnection(constring())
        Catch
            _sErrorText = Err.Description
            sDBName = ""
            sDBserver = ""
            sDBport = ""
            sDBusername = ""
            sDBpassword = ""
            DBConnection = Nothing
        End Try
    End Sub

    Public Function DBRefresh() As String Implements IDBSpecial.DBRefresh
        Dim sErrorMsg As String = ""
        ' The script resource is cut at each "GO!" marker, and the loop stops at Length - 2, so
        ' the piece after the last marker is never run. For example, "A GO! B GO! " gives three
        ' pieces and only A and B run.
        Dim sStatements() As String = Split(My.Resources.create_PostgreSQLDB, "GO!")
        Dim sProgressText As String = ml.getML("databaseupdate")
        Dim mcCommand As New NpgsqlCommand

        mcCommand.Connection = DBConnection
        mcCommand.Connection.Open()


        For i As Integer = 0 To sStatements.Length - 2

            If sStatements(i) <> "" Then
                'Hack um Version hochzuzählen:
                sStatements(i) = sStatements(i).Replace("%%VERSION%%", Application.ProductVersion)

                ' A failing statement only adds its message to sErrorMsg, one per line, and the
                ' loop carries on. The result therefore lists every error and is empty when all
                ' statements succeeded.
                Try
                    mcCommand.CommandText = sStatements(i)
                    mcCommand.ExecuteNonQuery()
                Catch
                    sErrorMsg = sErrorMsg & Err.Description & vbCrLf
                    Err.Clear()

                End Try

            End If
            ' Progress is reported for every piece, empty ones included, against the same upper
            ' bound the loop uses.
            frmProgressbar.FillProgress(i, sStatements.Length - 2, sProgressText, frmMain, False)
        Next
        mcCommand.Connection.Close()
        mcCommand.Dispose()
        mcCommand = Nothing

        Return sErrorMsg
    End Function

    Public Function DBCreate() As String Implements IDBSpecial.DBCreate

        Dim sErrorMsg As String = ""



        ' The target database may not exist yet, so this connection goes to the postgres
        ' maintenance database. Unlike constring, it sets no CommandTimeout.
        Dim construct As String = ""
        construct = "Server= " & sDBserver & ";"
        construct = construct & "Port= " & sDBport & ";"
        construct = construct & "Username= " & sDBusername & ";"
        construct = construct & "Password= " & sDBpassword & ";"
        construct = construct & "Database=postgres;"

        Dim DBLocalConnection As New NpgsqlConnection(construct)

        ' DBLocalConnection erstmal mit der Standarddatenbank postgres
        Dim mcLocalCommand As New NpgsqlCommand

        'Create Database


        Try
            mcLocalCommand.Connection = DBLocalConnection
            mcLocalCommand.Connection.Open()
            ' The name goes into the SQL as it stands, so it must be a valid PostgreSQL
            ' identifier.
            mcLocalCommand.CommandText = "CREATE DATABASE " & sDBName
            mcLocalCommand.ExecuteNonQuery()
        Catch
            ' If creation fails, the schema script is not run and only this error is returned.
            sErrorMsg = Err.Description & vbCrLf
            Err.Clear()
            mcLocalCommand.Dispose()
            DBLocalConnection.Dispose()
            Return sErrorMsg
        End Try

        mcLocalCommand.Connection.Close()
        mcLocalCommand.Dispose()
        mcLocalCommand = Nothing

        ' On success, DBRefresh builds the schema over the main connection, whose string already
        ' names sDBName. The errors it collects become the result.
        sErrorMsg = DBRefresh()
        Return sErrorMsg

    End Function

    Public Function TestConnection() As String Implements IDBSpecial.TestConnection


        Dim sErrorMsg As String

        ' An empty result means the connection opened and closed again; any other result is an
        ' error text. A blanked name yields the fixed failure text.
        If IsNothing(DBConnection) And _sErrorText <> "" Then
            sErrorMsg = _sErrorText

        Else
            If sDBName = "" Then
                sErrorMsg = "Connection to Database failed"
            Else
                Try
                    DBConnection.Open()
                    DBConnection.Close()
                    sErrorMsg = ""
                Catch
                    Dim text As String = Err.Description
                    Err.Clear()
                    sErrorMsg = text
                End Try

            End If
        End If

        Return sErrorMsg

    End Function

    Function GetDataset(ByVal stm As String, Optional ByVal SubpressPostgreNestedLoops As Boolean = False) As DataSet Implements IDBSpecial.GetDataset

        ' The planner option is switched off and back on inside the same command text, so it
        ' affects only this statement. For example, "SELECT 1" becomes "SET enable_nestloop =
        ' false; SELECT 1; SET enable_nestloop = true;".
        If SubpressPostgreNestedLoops Then stm = "SET enable_nestloop = false; " + stm + "; SET enable_nestloop = true;"
        Return GetDataset(stm, New Dictionary(Of String, Object))

    End Function

    Function GetDataset(ByVal stm As String, ByVal Parameters As Dictionary(Of String, Object)) As DataSet Implements IDBSpecial.GetDataset

        Try
            Dim ds As New DataSet
            DBConnection.Open()

            ' The adapter builds its own connection from constring rather than using DBConnection.
            ' Each dictionary entry is added as a named parameter, so the keys must match the
            ' placeholders in stm. Rows land in a table called "table".
            Using DB As NpgsqlDataAdapter = New NpgsqlDataAdapter(stm, constring)
                For Each p As KeyValuePair(Of String, Object) In Parameters
                    DB.SelectCommand.Parameters.AddWithValue(p.Key, p.Value)
                Next
                DB.Fill(ds, "table")
            End Using
            DBConnection.Close()
            Return ds

        Catch pgErr As Exception
            ' Reports the method name, message, statement and name@server:port through
            ' HandleDBError, then returns Nothing, which callers must check for.
            HandleDBError(System.Reflection.MethodBase.GetCurrentMethod().Name, Err.Description, stm, sDBName & "@" & sDBserver & ":" & sDBport, "PostgreSQL")
            Return Nothing

        End Try

    End Function

    ''' <summary>
    ''' Errors are not caught here and reach the caller, unlike in GetDataset; the Finally still
    ''' closes DBConnection. Rows are added under tablename in the caller's DataSet.
    ''' </summary>
    Sub FillDatasetWithDataAdapter(ByVal stm As String, ByRef ds As DataSet, ByVal tablename As String, Optional ByVal SubpressPostgreNestedLoops As Boolean = False) Implements IDBSpecial.FillDatasetWithDataAdapter

        If SubpressPostgreNestedLoops Then stm = "SET enable_nestloop = false; " + stm + "; SET enable_nestloop = true;"

        DBConnection.Open()
        Try
            Dim da As NpgsqlDataAdapter = New NpgsqlDataAdapter(stm, constring)
            da.Fill(ds, tablename)
        Finally
            DBConnection.Close()
        End Try
    End Sub

    ''' <summary>
    ''' stayopen and isopen let a caller run several statements on one open connection: pass
    ''' stayopen True to leave it open, then isopen True on the next call to skip opening. The
    ''' result is True only when more than zero rows were affected.
    ''' </summary>
    Function ExecuteNonQuery(ByVal stm As String, Optional ByRef Last_insert_key As Integer = -1, Optional ByVal stayopen As Boolean = False, Optional ByVal isopen As Boolean = False) As Boolean Implements IDBSpecial.ExecuteNonQuery


        Try
            If Not isopen Then DBConnection.Open()
            Dim DBcommand As New NpgsqlCommand(stm, DBConnection)
            Dim iret As Long = DBcommand.ExecuteNonQuery

            ' The generated key is fetched only when the caller passes Last_insert_key as 0; the
            ' default of -1 skips it.
            If Last_insert_key = 0 Then
                If InStr(stm, "INSERT INTO") > 0 Then
                    'Identitywert der letzten Statements holen
                    'SELECT Tablename.oid, currval(pg_get_serial_sequence('Tabelle', 'key')) FROM Tabelle;
                    Dim t As String = ""
                    ' Example: for "INSERT INTO konto (a) VALUES (1)", InStr gives 1, so
                    ' Substring(12) starts at "konto (a)...", and cutting at the first space
                    ' leaves "konto". The table name must be followed by a space, and its serial
                    ' column must be named key.
                    t = stm.Substring(InStr(stm, "INSERT INTO") + 11) 'ab nach insert into
                    t = t.Substring(0, t.IndexOf(" ")) 'bis zum ersten Leerzeichen, also vor den "("
                    stm = "SELECT currval(pg_get_serial_sequence('" & t & "', 'key'))"
                    DBcommand.CommandText = stm
                    Last_insert_key = DBcommand.ExecuteScalar
                End If

            End If

            If stayopen = False Then
                DBcommand.Dispose()
                DBcommand = Nothing
                DBConnection.Close()
            End If

            If iret > 0 Then Return True Else Return False

        Catch
            HandleDBError(System.Reflection.MethodBase.GetCurrentMethod().Name, Err.Description, stm, sDBName & "@" & sDBserver & ":" & sDBport, "PostgreSQL")
            Return False
        End Try

    End Function
End Class

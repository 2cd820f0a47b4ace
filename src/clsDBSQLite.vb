Imports System.Data.SQLite
''' <summary>
''' Plain holder of public connection fields with no behavior of its own.
''' </summary>
Public Class clsDBConnections
    Public id As String
    Public tick As Integer
    Public benutzername As String
    Public round As Integer
    Public skippedseconds As Long
    Public logon_time As Long

End Class
Public Class clsDBSQLite
    Implements IDBSpecial
    Private DBConnection As SQLiteConnection
    Private sDBName As String
    Private _sErrorText As String
    ''' <summary>
    ''' Builds the connection string from the database name and adds options for start parameters;
    ''' with both flags set it reads "Data Source=&lt;name&gt;;Synchronous=OFF;Journal
    ''' Mode=PERSIST".
    ''' </summary>
    Public Function constring() As String Implements IDBSpecial.constring
        Dim s As String = "Data Source=" & sDBName
        If frmMain.StartParams.ContainsKey("SQLiteSyncOff") Then
            s &= ";Synchronous=OFF"
        End If
        If frmMain.StartParams.ContainsKey("SQLiteJournalPresist") Then
            s &= ";Journal Mode=PERSIST"
        End If
        Return s
    End Function
    ''' <summary>
    ''' The constructor never throws: if the connection cannot be built, the error text is kept, the
    ''' name cleared and the connection left Nothing, and TestConnection reports that state later.
    ''' </summary>
    Public Sub New(ByVal DBname As String)
        sDBName = DBname
        Try
            DBConnection = New SQLiteConnection(constring())
        Catch
            _sErrorText = Err.Description
            sDBName = ""
            DBConnection = Nothing

        End Try
    End Sub
    ''' <summary>
    ''' Refreshing reruns the complete creation script rather than following a separate update path.
    ''' </summary>
    Public Function DBRefresh() As String Implements IDBSpecial.DBRefresh
        Return DBCreate()
    End Function
    Public Function DBCreate() As String Implements IDBSpecial.DBCreate
        Dim sResult As String = ""
        ' The script is split at each "GO!" marker, and the loop stops at Length - 2, so the piece
        ' after the last marker is never run: "A GO! B GO!" gives three pieces, and only the first
        ' two run.
        Dim statementarray() As String = Split(My.Resources.create_SQLiteDB, "GO!")
        Dim ProgressText As String = ml.getML("databaseupdate")
        Dim cmd As SQLiteCommand = New SQLiteCommand()
        cmd.Connection = DBConnection
        cmd.Connection.Open()
        ' All statements run in one transaction. A failing statement adds its error text to the
        ' result and the loop goes on, and the commit still follows, so the statements that
        ' succeeded are kept. An empty result means every statement ran.
        cmd.CommandText = "BEGIN TRANSACTION"
        cmd.ExecuteNonQuery()
        For i = 0 To statementarray.Length - 2
            If statementarray(i) <> "" Then
                ' The version marker in the script is replaced by the running application's
                ' version before execution.
                statementarray(i) = statementarray(i).Replace("%%VERSION%%", Application.ProductVersion)
                Try
                    cmd.CommandText = statementarray(i)
                    cmd.ExecuteNonQuery()
                Catch
                    sResult &= Err.Description & vbNewLine
                    Err.Clear()
                End Try
            End If
            ' Progress is reported as i out of Length - 2, so it reaches the maximum on the last
            ' piece executed.
            frmProgressbar.FillProgress(i, statementarray.Length - 2, ProgressText, frmMain, False)

        Next
        cmd.CommandText = "COMMIT TRANSACTION"
        cmd.ExecuteNonQuery()
        cmd.Connection.Close()
        cmd.Dispose()
        cmd = Nothing
        Return sResult
    End Function
    ''' <summary>
    ''' Returns an empty string when the connection opens and closes. Otherwise it returns an error
    ''' text: the constructor's stored error first, then a fixed message for a cleared name, then
    ''' the open failure.
    ''' </summary>
    Function TestConnection() As String Implements IDBSpecial.TestConnection
        If IsNothing(DBConnection) And _sErrorText <> "" Then
            Return _sErrorText
        ElseIf sDBName = "" Then
            Return "Connection to Database failed"
        Else
            Try
                DBConnection.Open()
                DBConnection.Close()
                Return ""
            Catch
                Dim sError As String = Err.Description
                Err.Clear()
                Return sError
            End Try
        End If
    End Function

    ''' <summary>
    ''' The nested-loop flag is ignored here; the call forwards with an empty parameter set.
    ''' </summary>
    Public Function GetDataset(ByVal stm As String, Optional ByVal SubpressPostgreNestedLoops As Boolean = False) As DataSet Implements IDBSpecial.GetDataset
        Return GetDataset(stm, New Dictionary(Of String, Object))
    End Function
    ''' <summary>
    ''' The filled table is named "table", and callers such as clsBenutzer.Load read it by that
    ''' name. The adapter builds its own connection from constring and binds each dictionary entry
    ''' as a named parameter. On failure the error goes to HandleDBError and Nothing is returned.
    ''' </summary>
    Public Function GetDataset(ByVal stm As String, ByVal Parameters As Dictionary(Of String, Object)) As DataSet Implements IDBSpecial.GetDataset
        Dim ds As DataSet

        Try
            ds = New DataSet()
            DBConnection.Open()
            Using da As New SQLiteDataAdapter(stm, constring())
                For Each p As KeyValuePair(Of String, Object) In Parameters
                    da.SelectCommand.Parameters.AddWithValue(p.Key, p.Value)
                Next
                da.Fill(ds, "table")
            End Using
            DBConnection.Close()

            Return ds
        Catch

            HandleDBError(System.Reflection.MethodBase.GetCurrentMethod().Name, Err.Description, stm, sDBName, "SQLite")
            Return Nothing
        End Try
    End Function
    ''' <summary>
    ''' Without a Catch, errors reach the caller, but the adapter is disposed and the connection
    ''' closed first.
    ''' </summary>
    Public Sub FillDatasetWithDataAdapter(ByVal stm As String, ByRef ds As DataSet, ByVal tablename As String, Optional ByVal SubpressPostgreNestedLoops As Boolean = False) Implements IDBSpecial.FillDatasetWithDataAdapter
        DBConnection.Open()
        Dim da As New SQLiteDataAdapter(stm, constring())
        Try
            da.Fill(ds, tablename)
        Finally
            da.Dispose()
            DBConnection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Pass Last_insert_key as 0 to receive the new row id; the default of -1 skips that query.
    ''' stayopen keeps the connection and command open for following calls, and isopen skips opening
    ''' a connection already open. The result is True only when at least one row was affected, so an
    ''' UPDATE matching nothing returns False without raising an error.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal stm As String, Optional ByRef Last_insert_key As Integer = -1, Optional ByVal stayopen As Boolean = False, Optional ByVal isopen As Boolean = False) As Boolean Implements IDBSpecial.ExecuteNonQuery
        Try
            With DBConnection
                If Not isopen Then .Open()
                Dim cmd As Object = New SQLiteCommand(stm, DBConnection)
                Dim rows As Long = cmd.ExecuteNonQuery
                If Last_insert_key = 0 Then
                    stm = "SELECT last_insert_rowid()"
                    cmd.CommandText = stm
                    Last_insert_key = CInt(cmd.ExecuteScalar)
                End If
                If Not stayopen Then
                    cmd.Dispose()
                    cmd = Nothing
                    .Close()
                End If

                If rows > 0 Then
                    Return True
                End If
            End With
            Return False
        Catch

            HandleDBError(System.Reflection.MethodBase.GetCurrentMethod().Name, Err.Description, stm, sDBName, "SQLite")
            Return False
        End Try

    End Function


End Class

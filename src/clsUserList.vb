''' <summary>
''' Holds the entries of one user-defined list and keeps edits in memory until WriteToDB stores them
''' in the userlist table. clsUserlistData is one row: key 0 marks a row not yet in the database,
''' and changed marks it for writing. clsUserlist loads the rows for one userfield number. AddData
''' and RemoveData change the list and set DataChanged. Keys of removed stored rows wait in a queue
''' until WriteToDB, which runs the deletes before the updates and inserts.
''' </summary>
Public Class clsUserlistData
    Private svalue As String
    Public key As Integer
    Public changed As Boolean

    Public Property value() As String
        Get
            Return svalue
        End Get
        Set(ByVal value As String)
            svalue = value
        End Set
    End Property
End Class
Public Class clsUserlist

#Region "Variablen"
    Public Data As New List(Of clsUserlistData)
    Public DataChanged As Boolean = False
    Private iErasedKeys As New Collection 'Beinhaltet die zum Löschen vorgemerkten Einträge
    Private iUserfieldNo As Integer
#End Region

#Region "New()"
    ''' <summary>
    ''' Rows are read in ascending order of value, so Data starts sorted; rows added later are
    ''' appended at the end.
    ''' </summary>
    Public Sub New(UserfieldNo As Integer)
        iUserfieldNo = UserfieldNo

        'Vals
        Data.Clear()


        'SQL
        Dim strSQL = "SELECT key, value FROM userlist WHERE userfield_number = " & UserfieldNo & " ORDER BY value ASC"
        Dim dtbTmp As DataTable = Database.DBSpecial.GetDataset(strSQL, False).Tables("table")

        'Hinzufügen
        Dim UserlistData As clsUserlistData
        For i As Integer = 0 To dtbTmp.Rows.Count - 1
            UserlistData = New clsUserlistData
            With UserlistData
                .key = dtbTmp.Rows(i).Item("key")
                .value = dtbTmp.Rows(i).Item("value")
                .changed = False
            End With
            Data.Add(UserlistData)
            UserlistData = Nothing
        Next
        dtbTmp = Nothing
    End Sub
#End Region

#Region "Daten hinzufügen/entfernen"
    Public Sub AddData(ByVal Item As clsUserlistData)
        Me.Data.Add(Item)
        DataChanged = True
    End Sub
    Public Sub RemoveData(ByVal Item As clsUserlistData)
        ' Only rows already stored (nonzero key) need a DELETE; a row added and removed before
        ' saving simply leaves the list.
        If Item.key <> 0 Then iErasedKeys.Add(Item.key)
        Me.Data.Remove(Item)
        DataChanged = True
    End Sub
#End Region

    Public Function WriteToDB() As Boolean

        Try
            Dim strSQL = ""

            For Each yKey In iErasedKeys
                strSQL = "DELETE FROM userlist WHERE key = " & yKey
                Database.DBSpecial.ExecuteNonQuery(strSQL, -1, False, False)
            Next
            ' Clearing the queue keeps a later call from repeating the deletes; if a delete
            ' throws, the queue stays as it is and the function returns False.
            iErasedKeys.Clear()

            For Each UserlistData In Me.Data
                If UserlistData.changed Then
                    ' A nonzero key updates the stored row; key 0 inserts a new row under this
                    ' list's userfield number.
                    If UserlistData.key <> 0 Then
                        strSQL = "UPDATE userlist " & _
                                 " SET value= '" & SQLConform(UserlistData.value) & "' WHERE key = " & UserlistData.key
                    Else
                        strSQL = "INSERT INTO userlist (userfield_number, value) VALUES (" & _
                        iUserfieldNo & ", '" & SQLConform(UserlistData.value) & "')"
                    End If
                    Database.DBSpecial.ExecuteNonQuery(strSQL, UserlistData.key, False, False)
                    ' Resetting the flag lets a second call skip rows that were already written.
                    UserlistData.changed = False
                End If
            Next
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function
End Class

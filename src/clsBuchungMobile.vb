''' <summary>
''' Extends a booking with a mobile key and a session id that together pick out one booking in the
''' mobile staging tables, and deletes that booking's header row and its movement rows.
''' </summary>
Public Class clsBuchungMobile
    Inherits clsBuchung

    Private _mobile_key As Long
    Private _mobile_session_id As String

    Public Property mobile_session_id() As String
        Get
            Return Me._mobile_session_id
        End Get
        Set(value As String)
            Me._mobile_session_id = value
        End Set
    End Property
    Public Property mobile_key() As Long
        Get
            Return Me._mobile_key
        End Get
        Set(value As Long)
            Me._mobile_key = value
        End Set
    End Property

    Sub New(Optional create_user As String = "", Optional create_time As DateTime = Nothing)
        MyBase.New(create_user, create_time)

    End Sub

    Public Function KillBuchungMobile(Optional InTransaction As Boolean = False) As Boolean
        Dim strSql As String
        Try
            ' Single quotes in the session id are doubled so it stays inside the SQL string
            ' literal; the key is a Long and goes in unquoted.
            strSql = "DELETE FROM mobil_bewegungen_kopf WHERE key = " & Me._mobile_key & " AND session_id = '" & Replace(Me._mobile_session_id, "'", "''") & "'"
            Database.DBSpecial.ExecuteNonQuery(strSql, -1, InTransaction, InTransaction)

            ' Movement rows are matched by their header key and the same session id.
            strSql = "DELETE FROM mobil_bewegungen WHERE bewegungen_kopf_key = " & Me._mobile_key & " AND session_id = '" & Replace(Me._mobile_session_id, "'", "''") & "'"
            Database.DBSpecial.ExecuteNonQuery(strSql, -1, InTransaction, InTransaction)

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

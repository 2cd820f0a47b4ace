' Reads the tables mandant, paletten, bewegungen and system from an Access file into one DataSet.
' The first two are stored as tauschpartner and ladungstraeger, the names the evaluation uses.
Imports System.Data.OleDb

Module mdlDBAccess

    ''' <summary>
    ''' The connection, SQL text and adapter are module state that every call reuses.
    ''' </summary>
    Dim con As New OleDbConnection()
    Dim sql As String
    Dim da As OleDbDataAdapter

    Public Function OpenAccessDB(sourceDB As String) As DataSet

        Dim ds As New DataSet

        con.ConnectionString = csAcess(sourceDB)

        'Mandanten einlesen
        sql = "SELECT * FROM mandant"
        da = New OleDbDataAdapter(sql, con)
        ' Fill opens the closed connection itself and closes it again.
        da.Fill(ds, "tauschpartner")

        'LT einlesen
        sql = "SELECT * FROM paletten"
        da = New OleDbDataAdapter(sql, con)
        da.Fill(ds, "ladungstraeger")

        'Bewegungen einlesen
        sql = "SELECT * FROM bewegungen"
        da = New OleDbDataAdapter(sql, con)
        da.Fill(ds, "bewegungen")

        'system einlesen
        sql = "SELECT * FROM system"
        da = New OleDbDataAdapter(sql, con)
        da.Fill(ds, "system")

        con.Close()

        Return ds

    End Function

    Public Function csAcess(sourceDB As String) As String

        Return "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & sourceDB

    End Function

End Module

' Stand-in for the FastReport report engine, which isn't available here. It renders nothing of
' its own: these types only keep the data sources and relations the program hands over.
Namespace FastReport.Data

    Public Class Dictionary
        Public ReadOnly Property DataSources As New DataSourceCollection
        Public ReadOnly Property Relations As New RelationCollection
    End Class

    ' Wraps one registered DataTable; its alias is the table name.
    Public Class DataSourceBase
        Public Property Enabled As Boolean
        Public ReadOnly Property [Alias] As String
        Public ReadOnly Property Table As DataTable

        Friend Sub New(table As DataTable)
            Me.Table = table
            [Alias] = table.TableName
        End Sub
    End Class

    Public Class DataSourceCollection
        Friend ReadOnly Items As New List(Of DataSourceBase)

        Friend Sub Add(src As DataSourceBase)
            Items.Add(src)
        End Sub

        Public Function FindByAlias([alias] As String) As DataSourceBase
            Return Items.FirstOrDefault(Function(s) s.Alias = [alias])
        End Function
    End Class

    Public Class Relation
        Friend Owner As RelationCollection

        Public Property Name As String
        Public Property ParentDataSource As DataSourceBase
        Public Property ChildDataSource As DataSourceBase
        Public Property ParentColumns As String()
        Public Property ChildColumns As String()

        ' Removes the relation from the dictionary that holds it.
        Public Sub Delete()
            If Owner IsNot Nothing Then
                Owner.Items.Remove(Me)
                Owner = Nothing
            End If
        End Sub
    End Class

    Public Class RelationCollection
        Friend ReadOnly Items As New List(Of Relation)

        Public Sub Add(rel As Relation)
            rel.Owner = Me
            Items.Add(rel)
        End Sub

        Public Function FindByName(name As String) As Relation
            Return Items.FirstOrDefault(Function(r) r.Name = name)
        End Function
    End Class

End Namespace

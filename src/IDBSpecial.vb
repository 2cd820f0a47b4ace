Imports System.Data
''' <summary>
''' Database access contract; the parameter names are used as spelled.
''' </summary>
Public Interface IDBSpecial

    Function constring() As String
    Function DBRefresh() As String
    Function DBCreate() As String
    Function TestConnection() As String
    Overloads Function GetDataset(stm As String, Optional SubpressPostgreNestedLoops As Boolean = False) As DataSet
    ''' <summary>
    ''' GetDataset for a statement with parameters: their names as the statement spells them
    ''' (@name), with their values.
    ''' </summary>
    Overloads Function GetDataset(stm As String, Parameters As Dictionary(Of String, Object)) As DataSet
    ''' <summary>
    ''' Last_insert_key is ByRef, so an implementation can hand a key back through it; -1 is its
    ''' default.
    ''' </summary>
    Overloads Function ExecuteNonQuery(stm As String, Optional ByRef Last_insert_key As Integer = -1, Optional stayopen As Boolean = False, Optional isopen As Boolean = False) As Boolean
    Overloads Sub FillDatasetWithDataAdapter(stm As String, ByRef ds As DataSet, tablename As String, Optional SubpressPostgreNestedLoops As Boolean = False)
End Interface

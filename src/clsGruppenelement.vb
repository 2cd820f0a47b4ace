''' <summary>
''' Holds one named entry of a group list, its key and a changed flag.
''' </summary>
Public Class clsGruppenelement

  Private sName As String
  Public Key As Long
  Public changed As Boolean

  Public Property name() As String
    Get
      Return sName
    End Get
    Set(ByVal value As String)
      sName = value
    End Set
  End Property
End Class

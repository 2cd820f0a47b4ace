''' <summary>
''' Binds one indexed property of an object (property name and index) to a control, both ways.
''' </summary>
Public Class BindingMap
    Private oTarget As Object
    Private sPropertyName As String
    Private iIndex As Integer

    Public Sub New(ByVal Target As Object, ByVal PropertyName As String, ByVal Index As Integer)
        oTarget = Target
        sPropertyName = PropertyName
        iIndex = Index
    End Sub

    Public Property MapValue() As Object
        Get
            Return CallByName(oTarget, sPropertyName, CallType.Get, iIndex)
        End Get
        Set(ByVal value As Object)
            CallByName(oTarget, sPropertyName, CallType.Let, iIndex, value)
        End Set
    End Property
End Class

''' <summary>
''' The licence of this installation, kept coded in My.Settings.Licence or a *.licpkt3 file.
''' The program has no means to authenticate a licence, so every licence text is refused: the
''' text is kept, but Valid stays False, LicenceNo 0 and EndDate empty.
''' </summary>
Public Class clsLicence
    Private sCodedString As String = ""

    Public Sub load()
        CodedString = My.Settings.Licence
    End Sub

    Public Property CodedString() As String
        Get
            Return sCodedString
        End Get
        Set(ByVal value As String)
            sCodedString = value
        End Set
    End Property

    Public Overridable ReadOnly Property Valid() As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property LicenceNo() As Integer
        Get
            Return 0
        End Get
    End Property

    Public ReadOnly Property EndDate() As Date
        Get
            Return Nothing
        End Get
    End Property

    Public Sub Clean()
        sCodedString = ""
    End Sub
End Class

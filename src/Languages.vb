''' <summary>
''' The languages of Language.txt.
''' </summary>
Public Module Languages
    Public Enum lang
        Deutsch
        English
    End Enum

    Public current As lang = lang.Deutsch
End Module

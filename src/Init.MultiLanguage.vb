''' <summary>
''' One instance shared by all callers, created once on first use of the module.
''' </summary>
Module Init
    'Neue Multilanguage initialisieren
    Public ml As MultiLanguage = New MultiLanguage()

End Module

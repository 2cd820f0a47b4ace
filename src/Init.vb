Partial Module Init
    Public modChanged As Boolean

    '''<summary>    
    ''' Gets the Version.
    '''</summary>    
    ''' <returns>Major.Minor.Build.Revision</returns>    
    Public Function GetSoftwareVersion() As String
        Return My.Application.Info.Version.Major.ToString & "." & _
                My.Application.Info.Version.Minor.ToString & "." & _
                My.Application.Info.Version.Build.ToString & "." & _
                My.Application.Info.Version.Revision.ToString
    End Function

    ''' <summary>
    ''' Needs ml assigned first; the chosen language is switched and then saved.
    ''' </summary>
    Public Sub Change_Language(ByVal sprache As Languages.lang)
        ml.LanguageSwitch(sprache)
        ml.LanguageSave(Languages.current)
    End Sub
End Module

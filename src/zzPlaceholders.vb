' TEMPORARY compile placeholders, replaced by the real parts before landing.
Public Class frmTPchange
    Inherits Form
    Public FormTitle As String
    Public TPKey_forbidden_1 As Integer
    Public TPKey_forbidden_2 As Integer
    Friend TPGruppen As clsGruppeWithGroups
    Public TPKey As Integer
End Class
Public Class frmBMP
    Inherits Form
    Public pic As New PictureBox
    Public InfoText As String
End Class
Module mdlMobile
    Function ImportMobileBuchungen(ByRef count As Long) As Boolean
        Return False
    End Function
    Sub OpenMobilLogFile()
    End Sub
End Module
Partial Module mdlPlaceholder
    Sub generateDUMMYdata(CreateTPLT As Boolean, Count As Long)
    End Sub
End Module

' TEMPORARY compile placeholder, replaced by the real part before landing.
Public Class frmTPchange
    Inherits Form
    Public FormTitle As String
    Public TPKey_forbidden_1 As Integer
    Public TPKey_forbidden_2 As Integer
    Friend TPGruppen As clsGruppeWithGroups
    Public TPKey As Integer
End Class

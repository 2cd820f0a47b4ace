' TEMPORARY compile placeholder, replaced by the real part before landing.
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

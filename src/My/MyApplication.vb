' At startup, scans the command-line arguments for a path ending in licpkt3, keeps it in a public
' field, and sets a minimum splash-screen time.
Namespace My
Partial Friend Class MyApplication
    Public NEWLICENCEFILE As String

    Private Sub MyApplication_Startup( _
        ByVal sender As Object, _
      ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs _
    ) Handles Me.Startup
        HandleCommandLine(e.CommandLine)
    End Sub
    Private Sub HandleCommandLine(ByVal CommandLine As System.Collections.ObjectModel.ReadOnlyCollection(Of String))
        Dim strFileEnding As String = "licpkt3"
        For Each strItem As String In CommandLine
            ' Matching ignores case and checks only the ending; the last match wins, and with none
            ' the field stays Nothing.
            If strItem.ToLower.EndsWith(strFileEnding) Then
                NEWLICENCEFILE = strItem
            End If
        Next
    End Sub
    Protected Overrides Function OnInitialize(ByVal commandLineArgs As System.Collections.ObjectModel.ReadOnlyCollection(Of String)) As Boolean
        ' 2000 milliseconds, or two seconds.
        Me.MinimumSplashScreenDisplayTime = 2000
        Return MyBase.OnInitialize(commandLineArgs)
    End Function
End Class
End Namespace

Public NotInheritable Class SplashScreen

    Private Sub SplashScreen1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Version.Text = System.String.Format("Version {0}.{1}.{2}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build)
        ' The year comes from the system clock at load time, not from the assembly.
        Copyright.Text = My.Application.Info.Copyright & " " & Year(Now()).ToString
        lblAuthor.Text = "Max Mustermann" & vbNewLine & "Musterstraße 1" & vbNewLine & "D 12345 Musterstadt" & vbNewLine & vbNewLine & "Mobil +49(0)170 000 00 00" & vbNewLine
        llblMail.Text = "info@palettenkonto.example"
        llblWeb.Text = "http://palettenkonto.example"
        lblInfo1.Text = "Iconset by Jonas Beispiel"
        llblInfo2.Text = "http://icons.example"
        lblInfo3.Text = "zXing.NET Barcode Bibliothek (Apache License 2.0)"
        llblInfo4.Text = "http://www.apache.org/licenses"
    End Sub

    Private Sub llblMail_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llblMail.LinkClicked
        ' Reads the label's Text by late binding; the mailto: prefix makes the shell open a mail
        ' client for that address.
        Process.Start("mailto:" & sender.text)
    End Sub
    Private Sub llblWeb_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llblWeb.LinkClicked
        Process.Start(sender.text)
    End Sub
    Private Sub llblInfo2_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llblInfo2.LinkClicked
        Process.Start(sender.text)
    End Sub
    Private Sub llblInfo4_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles llblInfo4.LinkClicked
        Process.Start(sender.text)
    End Sub
End Class

''' <summary>
''' Shows the QR code that sets up a mobile device; the caller fills pic and InfoText.
''' </summary>
Public Class frmBMP

    Public InfoText As String

    Private Sub frmBMP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)
        lblinfo.Text = InfoText
    End Sub

    Private Sub btnexit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        Me.Close()
    End Sub

End Class

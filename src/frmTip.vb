''' <summary>
''' Shows one localized tip at a time with an optional picture, starting from the public TipNumber
''' and advanced by the next button. On closing, the following tip number is saved to the tipstart
''' setting, or 0 when the start checkbox is cleared.
''' </summary>
Public Class frmTip

    Public TipNumber As Integer

    Private Sub frmTip_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Dim BoolTip As Integer
        If cb_tipstart.Checked = True Then
            ' Save the tip after the current one so the next start shows a new tip.
            TipNumber += 1
            CheckIfTipExists()
            BoolTip = TipNumber
        Else
            BoolTip = 0
        End If

        My.Settings.tipstart = BoolTip
        My.Settings.Save()
    End Sub

    Private Sub frmTip_Load(sender As Object, e As EventArgs) Handles Me.Load
        ml.Language_Set(Me)
    End Sub

    Private Sub frmTip_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        cb_tipstart.Checked = IIf(My.Settings.tipstart > 0, True, False)

        SetTip()
    End Sub

    Private Sub SetTip()
        CheckIfTipExists()

        Me.Text = ml.getML("frmTip", TipNumber)
        lbl_tip.Text = ml.getML("tip" & Format(TipNumber, "000"))

        ' For tip 5 this gives "tip005_" followed by the saved language.
        Dim ResName As String = "tip" & Format(TipNumber, "000") & "_" & ml.getSavedLang("")
        If ResourceExists(ResName) Then
            pbTip.Visible = True
            pbTip.Image = My.Resources.Resources.ResourceManager.GetObject(ResName)
        Else
            pbTip.Image = Nothing
            pbTip.Visible = False
        End If
    End Sub

    Private Function ResourceExists(ByVal ResourceName) As Boolean
        Try
            ' A failed lookup or cast, or Nothing, means no picture; this test copy is disposed
            ' because SetTip loads its own.
            Dim img As Bitmap = My.Resources.Resources.ResourceManager.GetObject(ResourceName)
            If img Is Nothing Then Return False
            img.Dispose()
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    Private Sub btnexit_Click(sender As Object, e As EventArgs) Handles btnexit.Click
        Me.Close()
    End Sub

    Private Sub btnnext_Click(sender As Object, e As EventArgs) Handles btnnext.Click
        TipNumber += 1

        SetTip()
    End Sub

    Private Sub CheckIfTipExists()
        Dim check = "tip" & Format(TipNumber, "000")
        ' Text that still contains its own key counts as a missing tip, so the cycle restarts at
        ' 1.
        If ml.getML(check).Contains(check) Then TipNumber = 1
    End Sub
End Class

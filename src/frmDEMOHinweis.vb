''' <summary>
''' Demo notice that shows the booking count and keeps OK disabled until a countdown ends. Load sets
''' the message text, fills the progress bar to 50 and starts the timer. Each tick then lowers the
''' bar by one, and at zero it enables OK and stops the timer. BuchungenCount must be set before the
''' form loads, because Load reads it.
''' </summary>
Public Class frmDEMOHinweis

    Friend BuchungenCount As Integer
    Const ZehntelSekondsToWait As Integer = 50

    Private Sub btnok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        Me.Close()
    End Sub

    Private Sub frmDEMOHinweis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)

        lblDEMOHinweis.Text = ml.getML("lblDEMOHinweis", CStr(BuchungenCount))

        tmrDEMOHinweis.Start()
        pbDEMOwait.Maximum = ZehntelSekondsToWait
        pbDEMOwait.Value = ZehntelSekondsToWait
        pbDEMOwait.Step = 1
        pbDEMOwait.Minimum = 0

        btnok.Enabled = False
    End Sub

    Private Sub tmrDEMOHinweis_Tick(sender As System.Object, e As System.EventArgs) Handles tmrDEMOHinweis.Tick
        ' Static keeps the remaining count between ticks, starting from 50.
        Static WaitTime As Object = ZehntelSekondsToWait

        WaitTime -= 1

        ' After the 50th tick WaitTime reaches 0, so the Else branch sets the bar to its minimum
        ' and ends the wait.
        If (WaitTime > 0) Then
            pbDEMOwait.Value = WaitTime
        Else
            pbDEMOwait.Value = WaitTime
            btnok.Enabled = True
            tmrDEMOHinweis.Enabled = False
        End If
    End Sub

    Private Sub pbDEMOwait_Click(sender As System.Object, e As System.EventArgs) Handles pbDEMOwait.Click

    End Sub
End Class

''' <summary>
''' Shows a progress window owned by a caller form, draws a blue bar on pic_Progress on each call,
''' and reports through its return value whether to go on. The caller form stays disabled while the
''' window is open, and closing re-enables it.
''' </summary>
Public Class frmProgressbar

    Private auto_close As Boolean
    Private ParentProgressForm As Form

    Public Function FillProgress(ByVal Value As Decimal, ByVal MaxValue As Decimal, ByVal Text As String, ByVal ParentFrm As Form, ByVal WithExitButton As Boolean) As Boolean
        ParentProgressForm = ParentFrm

        If Not Me.Visible Then
            Me.ControlBox = WithExitButton

            ParentFrm.Enabled = False
            Me.Show(ParentFrm)
        End If

        Me.Text = Text

        ' Reset on each call; if the user closes the window during DoEvents, FormClosed sets it to
        ' True and the call returns False as a break signal.
        auto_close = False

        'fill progress bar
        Using progressGraphics As Graphics = pic_Progress.CreateGraphics
            ' Value 25, MaxValue 100 and width 200 give a bar 25 * (200 / 100) = 50 pixels wide; a
            ' MaxValue of zero throws on the Decimal division.
            progressGraphics.FillRectangle(Brushes.Blue, 0, 0, Value * (pic_Progress.Width / MaxValue), pic_Progress.Height)
        End Using
        Application.DoEvents()

        If Value = MaxValue Then
            auto_close = True
            Me.Close()
            Return True
        End If

        If auto_close Then
            ParentFrm.Enabled = True
            ParentFrm.Activate()
        End If
        Return Not auto_close
    End Function

    Private Sub frmProgressbar_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ParentProgressForm.Enabled = True
        ParentProgressForm.Activate()
        auto_close = True
    End Sub

    Public Sub Test(ByVal ParentFrm As Form)
        Dim test_count As Long

        test_count = 100000
        For y As Long = 1 To test_count
            If Not Me.FillProgress(y, test_count, "test", ParentFrm, True) Then
                MessageBox.Show("User break")
                Exit Sub
            Else
                If y = test_count Then MessageBox.Show("Complete")
            End If
        Next

    End Sub


End Class

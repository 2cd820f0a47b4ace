''' <summary>
''' Dialog for entering a remark on the validation record in valid, then saving it and applying it
''' to the keys in bewegung_keys; the caller must set both fields before showing the form.
''' </summary>
Public Class frmValidate

    Public bewegung_keys As List(Of Int32)
    Public valid As clsValidate

    Private Sub btnexit_Click(sender As Object, e As EventArgs) Handles btnexit.Click
        Me.Close()
    End Sub

    Private Sub frmValidate_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        MyBase.Dispose()
    End Sub

    Private Sub frmValidate_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Init.ml.Language_Set(Me)

        Dim key As Int32 = valid.key

        ' OnPropertyChanged writes each edit straight into valid.bemerkung, so Update sees the
        ' current text.
        tbbemerkung.DataBindings.Add("Text", valid, "bemerkung", True, DataSourceUpdateMode.OnPropertyChanged)

    End Sub

    Private Sub btnok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        ' Bewegungen are validated only after a successful Update; on failure the form stays open.
        If valid.Update Then
            valid.ValidateBewegungen(bewegung_keys)
            Me.Close()
        Else
            MessageBox.Show(Init.ml.getML("message002"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub
End Class

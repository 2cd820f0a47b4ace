''' <summary>
''' Form for editing the PostgreSQL connection settings. On load it fills the text boxes from the
''' application settings, and it decodes the stored password with CodeString. OK writes the boxes
''' back, encodes the password with CodeString, saves the settings and closes the form. Exit closes
''' the form without saving anything.
''' </summary>
Public Class frmDBPostgreSQL

    Private Sub frmDBPostgreSQL_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)

        Call LoadLastAccountData()

        tb_server.Focus()
    End Sub

#Region "Daten laden"
    Public Sub LoadLastAccountData()
        Dim b As Boolean

        tb_server.Text = My.Settings.PostgreSQL_server
        tb_port.Text = My.Settings.PostgreSQL_port
        tb_dbname.Text = My.Settings.PostgreSQL_dbname
        tb_username.Text = My.Settings.PostgreSQL_username
        ' CodeString gets False here and True when saving, with the same last flag, so the stored
        ' password goes through a matching pair of calls; the Boolean b is passed but never read
        ' afterwards.
        tb_password.Text = CodeString(My.Settings.PostgreSQL_password, False, b, True)
    End Sub
#End Region

#Region "Daten speichern"
    Private Sub btnok_Click(sender As System.Object, e As System.EventArgs) Handles btnok.Click
        Dim b As Boolean
        My.Settings.PostgreSQL_server = tb_server.Text
        My.Settings.PostgreSQL_port = tb_port.Text
        ' The database name is lowercased before storing, so the next load shows it in lowercase
        ' even if it was typed in mixed case.
        My.Settings.PostgreSQL_dbname = tb_dbname.Text.ToLower
        My.Settings.PostgreSQL_username = tb_username.Text
        My.Settings.PostgreSQL_password = CodeString(tb_password.Text, True, b, True)

        ' Without Save the new values would last only for the current run of the application.
        My.Settings.Save()
        Me.Close()
    End Sub

    Private Sub btnexit_Click(sender As System.Object, e As System.EventArgs) Handles btnexit.Click
        Me.Close()
    End Sub
#End Region

End Class

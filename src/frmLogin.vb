''' <summary>
''' Shows a login dialog that either matches a username and password against all stored users or, in
''' admin mode, checks a single password against a system setting. DBBenutzer is cleared on load, so
''' it stays Nothing unless a login succeeds; on success it holds the user and the form closes.
''' </summary>
Public Class frmLogin

#Region "Control"
    Private Sub btn_ok_Click(sender As Object, e As EventArgs) Handles btnok.Click
        Login()
    End Sub

    Private Sub btn_exit_Click(sender As Object, e As EventArgs) Handles btnexit.Click
        Close()
    End Sub
#End Region

#Region "Laden"
    Private Sub frmLogin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ml.Language_Set(Me)
        ' Clearing here keeps a user from an earlier login from surviving a failed or cancelled
        ' one.
        DBBenutzer = Nothing
    End Sub

    Private Sub cb_adminlogin_CheckedChanged(sender As Object, e As EventArgs) Handles cb_adminlogin.CheckedChanged
        ' Admin login needs only the password, so the username row is hidden.
        lbl_loginusername.Visible = Not cb_adminlogin.Checked
        tbloginusername.Visible = Not cb_adminlogin.Checked

        If cb_adminlogin.Checked Then
            tbloginpassword.Focus()
        Else
            tbloginusername.Focus()
        End If
    End Sub
#End Region

#Region "Login"

    Private Sub Login()
        If Not cb_adminlogin.Checked Then
            Dim DBBenutzerList As New List(Of clsBenutzer)
            ' Compares in memory: the username ignores case, the password must match exactly, and
            ' the first match wins.
            DBBenutzerList = BenutzerLoadAll()

            For Each DBBenutzerindex As clsBenutzer In DBBenutzerList
                If DBBenutzerindex.benutzername.ToLower = tbloginusername.Text.ToLower And DBBenutzerindex.kennwort = tbloginpassword.Text Then
                    DBBenutzer = New clsBenutzer
                    ' Reloads the matched user by key into a new object rather than keeping the
                    ' list entry.
                    DBBenutzer.Load(DBBenutzerindex.key)
                    Me.Close()
                    Exit Sub
                End If
            Next

            ' Reached when nothing matched, including an empty list; the dialog stays open for
            ' another try.
            MessageBox.Show(ml.getML("message012"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tbloginpassword.Focus()
            Exit Sub
        Else
            ' The stored admin setting is passed through CodeString before comparing.
            If tbloginpassword.Text = CodeString(Database.SystemGetString("adminkennwort"), False, False, True) Then
                ' Builds the admin user with key 0 and the localized admin name.
                DBBenutzer = New clsBenutzer(0, ml.getML("adminusername"), tbloginpassword.Text)
                Me.Close()
                Exit Sub
            End If

            MessageBox.Show(ml.getML("message012"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            tbloginpassword.Focus()
            Exit Sub
        End If
    End Sub

    Private Sub tbloginpassword_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbloginpassword.KeyPress
        ' Enter in either text box triggers the same login as the OK button.
        If e.KeyChar = vbCr Then
            Login()
        End If
    End Sub

    Private Sub tbloginusername_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbloginusername.KeyPress
        If e.KeyChar = vbCr Then
            Login()
        End If
    End Sub
#End Region

End Class

' Implements the client settings dialog: on load it builds a fresh clsEinstellungenCLient, calls
' Load on it and binds the form's check boxes, radio buttons and text boxes to its properties, so
' edits flow into that object as the user works. Buttons for reports, the Ghostscript executable,
' the analysis folder and licence files put the chosen path into the bound text boxes or the
' licence object. On closing, the CloseWithOk flag picks the path: the OK button saves through
' UpdateAll when Changed is set, while any other close asks for confirmation if Changed is set.
' Licence loads always validate in a temporary clsLicence before touching the settings.
Imports System.Windows.Forms

Public Class frmEinstellungenClient
    Public tmpEinstellungen As clsEinstellungenCLient
    ''' <summary>
    ''' Set only by the OK and Exit buttons; a close from the title bar keeps False and so takes the
    ''' confirmation path.
    ''' </summary>
    Dim CloseWithOk As Boolean = False

#Region "form related subs"
    Private Sub frmEinstellungen_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Da sich der Client noch im normalen Datenbankstammmodus befindet,
        ' brauchen wir die Datenbank nicht schliessen
        If CloseWithOk Then
            ' On Click-Event
            If tmpEinstellungen.Changed Then
                ' UpdateAll runs synchronously on the UI thread, so the wait cursor stays up until
                ' it returns; Changed is then reset so the object no longer reports pending edits.
                Cursor = Cursors.WaitCursor
                tmpEinstellungen.UpdateAll()
                tmpEinstellungen.Changed = False
                Cursor = Cursors.Arrow
            End If
        Else
            ' The User clicked the close button
            If CloseReally() = False Then
                ' Cancelling the close keeps the form open with tmpEinstellungen intact, which is
                ' why the release below is skipped.
                e.Cancel = True
                Exit Sub
            End If
        End If

        ' Reached only when the close goes ahead, so the settings object is dropped after any
        ' save.
        tmpEinstellungen = Nothing
    End Sub

    Private Sub frmEinstellungen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The licence clean button is shown only while a debugger is attached.
        If Debugger.IsAttached = True Then
            btncleanlicence.Visible = True
        Else
            btncleanlicence.Visible = False
        End If
        ' Initializations
        ml.Language_Set(Me)
        SetupListFromTabControl1.Init(tabSetup)

        ' Let's fill in the config table loaded already during the Startup of Pknt5
        tmpEinstellungen = New clsEinstellungenCLient
        ' Must run before the bindings below, because each binding reads its initial value from
        ' this object as it is added.
        tmpEinstellungen.Load()

        ' alle databinds machen
        '====================================================================

        cb_dbautoconnect.DataBindings.Add("Checked", tmpEinstellungen, "DBAutoconnect", True, DataSourceUpdateMode.OnPropertyChanged)
        ' The two database radio buttons write back on validation, not on each change, so a click
        ' handler can still reset them before the bound properties see the new state.
        rb_SQLite.DataBindings.Add("Checked", tmpEinstellungen, "IsDBTypeSQLite", True, DataSourceUpdateMode.OnValidation)
        rb_PostgreSQL.DataBindings.Add("Checked", tmpEinstellungen, "IsDBTypePostgreSQL", True, DataSourceUpdateMode.OnValidation)

        cb_doubleclickselectsmainkey.DataBindings.Add("Checked", tmpEinstellungen, "DoubleClickSelectsMainkey", True, DataSourceUpdateMode.OnPropertyChanged)
        cb_fillkontowiththread.DataBindings.Add("Checked", tmpEinstellungen, "FillKontoWithThreads", True, DataSourceUpdateMode.OnPropertyChanged)


        ' The label is filled once here; later licence loads and cleans refresh it themselves,
        ' since the licence is not data-bound.
        lbllicensekey.Text = GetLicenceInfo(tmpEinstellungen.Licence)
        btnsavelicencekey.Enabled = tmpEinstellungen.Licence.Valid

        tb_standardtbeleg.DataBindings.Add("Text", tmpEinstellungen, "standardTBeleg", True, DataSourceUpdateMode.OnPropertyChanged)
        tb_analyspath.DataBindings.Add("Text", tmpEinstellungen, "analyspath", True, DataSourceUpdateMode.OnPropertyChanged)
        tb_gsexe.DataBindings.Add("Text", tmpEinstellungen, "GSexe", True, DataSourceUpdateMode.OnPropertyChanged)
        tb_qrcodebeleg.DataBindings.Add("Text", tmpEinstellungen, "standardQRCodeBeleg", True, DataSourceUpdateMode.OnPropertyChanged)

        ' Fill in the list of languages
        FillLanguageList()

        ' The database type can be changed only while no database object exists.
        If Not IsNothing(Database) Then
            gb_dbtype.Enabled = False
        Else
            gb_dbtype.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the combo box from colLanguages and selects the entry equal to Language. Example:
    ''' colLanguages = {"de","en"} and Language = "en" gives index 1. If no entry matches, the index
    ''' stays at -1 after Clear. If two entries match, the later one wins.
    ''' </summary>
    Private Sub FillLanguageList()
        cbLanguages.Items.Clear()

        For I = 0 To tmpEinstellungen.colLanguages.Count - 1
            cbLanguages.Items.Add(tmpEinstellungen.colLanguages(I))
            If tmpEinstellungen.Language = tmpEinstellungen.colLanguages(I) Then
                ' Setting SelectedIndex raises SelectedIndexChanged, which writes the same text
                ' back into Language.
                cbLanguages.SelectedIndex = I
            End If
        Next
    End Sub

    Private Sub btn_ok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnok.Click
        CloseWithOk = True
        Me.Close()
    End Sub

    Private Sub btn_exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexit.Click
        CloseWithOk = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True when nothing is pending or the user answers Yes; only a No answer to the
    ''' pending-changes question keeps the form open.
    ''' </summary>
    Private Function CloseReally() As Boolean
        If tmpEinstellungen.Changed Then
            If MessageBox.Show(ml.getML("message011"), My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
                Return False
            End If
        End If
        Return True
    End Function
#End Region

    Private Sub cbLanguages_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbLanguages.SelectedIndexChanged
        tmpEinstellungen.Language = cbLanguages.Text
    End Sub

#Region "Standard tbeleg"
    ''' <summary>
    ''' Clearing FileName first makes a cancelled dialog return an empty string, so the text box
    ''' keeps its value; the same pattern is used by the other file pickers here.
    ''' </summary>
    Private Sub btnselecttbeleg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselecttbeleg.Click
        ' Als Aufhänger dienen die Report-Dateien, welche sich im Programmverzeichnis befinden.
        ' In erster Linie wird als Standard folgende Datei geöffnet: Standard.frx

        Dim RPRTFile As String

        frmMain.dlgRPRTopen.FileName = ""
        frmMain.dlgRPRTopen.Filter = "Report files (*.frx)|*.frx"
        frmMain.dlgRPRTopen.ShowDialog()
        RPRTFile = frmMain.dlgRPRTopen.FileName ' Pfad und Name der Report-Datei übergeben

        If RPRTFile = "" Then
            Exit Sub
        End If

        ' Writing Text updates standardTBeleg through the OnPropertyChanged binding.
        tb_standardtbeleg.Text = RPRTFile
    End Sub
#End Region

#Region "licence management"
    Private Sub btnselectlicencekey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectlicencekey.Click
        Dim LicFile As String

        frmMain.dlgRPRTopen.FileName = ""
        frmMain.dlgRPRTopen.Filter = "Licence files (*.licpkt3)|*.licpkt3"
        frmMain.dlgRPRTopen.ShowDialog()
        LicFile = frmMain.dlgRPRTopen.FileName

        If LicFile = "" Then
            Exit Sub
        End If

        ' LoadLicence already shows its own validity message, so the user sees that box followed
        ' by this one.
        If LoadLicence(LicFile) Then
            ' Eingefügte Lizenz war gültig
            MessageBox.Show(ml.getML("message041"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ' Lizenzdatei war nicht gültig.
            MessageBox.Show(ml.getML("message042"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If

        ' Saving is allowed only while the current licence is valid, so this follows the result of
        ' the load.
        btnsavelicencekey.Enabled = tmpEinstellungen.Licence.Valid
    End Sub

    ''' <summary>
    ''' Writes the current licence's CodedString as the whole file content. Passing False to
    ''' OpenTextFileWriter replaces an existing file; the dialog has already asked before
    ''' overwriting.
    ''' </summary>
    Private Sub btnsavelicencekey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsavelicencekey.Click
        ' Dieser Button muss nur zur Verfügung stehen, solange eine Lizenz angezeigt wird.
        Dim srdfile As String
        Dim e_Datei As IO.StreamWriter

        Dim tmpdialog As New SaveFileDialog
        With tmpdialog
            .CreatePrompt = False
            .OverwritePrompt = True
            .FileName = ""
            .AddExtension = True
            .DefaultExt = ".licpkt3"
            .Filter = "Licence files (*.licpkt3)|*.licpkt3"
        End With

        tmpdialog.ShowDialog()
        srdfile = tmpdialog.FileName

        ' An empty name means the dialog was cancelled, and nothing is written.
        If srdfile <> "" Then
            e_Datei = My.Computer.FileSystem.OpenTextFileWriter(srdfile, False)

            e_Datei.Write(tmpEinstellungen.Licence.CodedString)

            e_Datei.Close()
        End If

        tmpdialog.Dispose()

    End Sub

    ''' <summary>
    ''' Returns False for an empty path or a missing file. Otherwise the text is checked in a
    ''' throwaway clsLicence, so an invalid file leaves the current licence unchanged. A valid file
    ''' sets Changed, so OK saves it and Exit asks for confirmation.
    ''' </summary>
    Private Function LoadLicence(ByVal LicFile As String) As Boolean
        Dim tmplic As clsLicence
        Dim KodStr As String

        ' Überprüfen ob ein Lizenzfile geladen wurde
        If LicFile = "" Or Not System.IO.File.Exists(LicFile) Then
            Return False
        End If

        KodStr = System.IO.File.ReadAllText(LicFile)

        ' Jetzt überprüfen, ob die Lizenzdatei gültig ist.
        tmplic = New clsLicence
        ' Die Daten ins Tmp-Objekt übertragen, damit wir validieren können
        ' Füllt das Lizenzfelder mit den Daten aus der Lizenzdatei aus
        tmplic.CodedString = KodStr

        ' Only the coded string is copied into the settings' licence; the temporary object is
        ' discarded.
        If tmplic.Valid Then
            'Gültige Lizenzdatei
            tmpEinstellungen.Licence.CodedString = KodStr

            MessageBox.Show(ml.getML("message024"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            lbllicensekey.Text = GetLicenceInfo(tmpEinstellungen.Licence)
            tmpEinstellungen.Changed = True
            Return True
        Else
            MessageBox.Show(ml.getML("message025"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If

    End Function

    Private Sub btncleanlicence_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btncleanlicence.Click
        ' Clean acts on the settings' licence object directly, and Changed makes the cleaned state
        ' a pending edit.
        tmpEinstellungen.Licence.Clean()
        lbllicensekey.Text = GetLicenceInfo(tmpEinstellungen.Licence)
        tmpEinstellungen.Changed = True
        btnsavelicencekey.Enabled = tmpEinstellungen.Licence.Valid
    End Sub
#End Region

    Private Sub btnselectanalyspath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectanalyspath.Click
        Dim analyspath As String = ""
        FolderBrowserDialog1.ShowDialog()

        ' Cancelling leaves SelectedPath at its earlier value, so the text box is updated only
        ' when that value is non-empty.
        If FolderBrowserDialog1.SelectedPath <> "" Then
            analyspath = FolderBrowserDialog1.SelectedPath
            tb_analyspath.Text = analyspath
        End If
    End Sub

    ''' <summary>
    ''' Runs after Load, so tmpEinstellungen exists when a licence file passed to the application is
    ''' imported here.
    ''' </summary>
    Private Sub frmEinstellungenClient_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Hier wird eine Lizenzdatei (falls vorhanden) importiert
        If Not My.Application.NEWLICENCEFILE = "" Then
            ' Switches to the licence page so the import result is visible behind the message
            ' boxes.
            SetupListFromTabControl1.SelectItem("_setupLicense")

            If LoadLicence(My.Application.NEWLICENCEFILE) Then
                ' Eingefügte Lizenz war gültig
                MessageBox.Show(ml.getML("message041"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                ' Lizenzdatei war nicht gültig.
                MessageBox.Show(ml.getML("message042"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            ' Clearing the path keeps the import from running again the next time the dialog is
            ' shown.
            My.Application.NEWLICENCEFILE = ""
        End If
    End Sub

    Private Sub btnselectgsexe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnselectgsexe.Click
        Dim GSfile As String

        Dim tmpdialog As New OpenFileDialog
        With tmpdialog
            .FileName = ""
            ' The filter lists only the two console executable names, so the dialog shows just
            ' files with exactly those names.
            .Filter = "Ghostscript-EXE (gswin64c.exe;gswin32c.exe)|gswin64c.exe;gswin32c.exe"
        End With

        tmpdialog.ShowDialog()
        GSfile = tmpdialog.FileName

        If GSfile = "" Then
            Exit Sub
        End If

        tb_gsexe.Text = GSfile
    End Sub

    Private Sub btnselectqrbeleg_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnselectqrbeleg.Click
        ' Als Aufhänger dienen die Report-Dateien, welche sich im Programmverzeichnis befinden.
        ' In erster Linie wird als Standard folgende Datei geöffnet: Standard.frx

        Dim RPRTFile As String

        frmMain.dlgRPRTopen.FileName = ""
        frmMain.dlgRPRTopen.Filter = "Report files (*.frx)|*.frx"
        frmMain.dlgRPRTopen.ShowDialog()
        RPRTFile = frmMain.dlgRPRTopen.FileName ' Pfad und Name der Report-Datei übergeben

        If RPRTFile = "" Then
            Exit Sub
        End If

        tb_qrcodebeleg.Text = RPRTFile
    End Sub

    ''' <summary>
    ''' When the licence does not allow extended functions, the selection is forced back to SQLite.
    ''' Because these bindings write on validation, the object picks up the reset choice rather than
    ''' PostgreSQL.
    ''' </summary>
    Private Sub rb_PostgreSQL_Click(sender As Object, e As System.EventArgs) Handles rb_PostgreSQL.Click
        If rb_PostgreSQL.Checked AndAlso (ExtendedFunctionsAvaliable() = False) Then
            ' Die Funktionalität ist mit der vorhandenen Licence nicht zulässig.
            MessageBox.Show(ml.getML("message060"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)

            rb_PostgreSQL.Checked = False
            rb_SQLite.Checked = True
            Exit Sub
        End If
    End Sub
End Class

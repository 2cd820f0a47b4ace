''' <summary>
''' Shows the document folder of one record, chosen by DocType and DocKey, which the caller sets
''' before the form loads. Load checks access rights and builds the caption from the record's name.
''' It then derives the folder below the configured base path and creates it, closing the form early
''' if either check fails. Shown opens that folder in the embedded browser. The buttons open it in
''' the system file viewer or print a QR report whose filters depend on DocType.
''' </summary>
Public Class frmDocBrowser
    Public DocType As EnumDoctype
    Public DocKey As Integer
    Private DocPath As String

    Private Sub frmDocbrowser_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Rechte prüfen
        If Not CheckRight(rightGroups.rightGroupDocuments, rights.rightAccess, True, "") Then
            Me.Close()
            Exit Sub
        End If

        Init.ml.Language_Set(Me)

        ' Caption berechnen.
        Dim p(1) As String
        ' The first caption part is the localized type name, and the second is the record's short
        ' name, or "[42]" for a transaction with key 42.
        p(0) = ml.getML("DocTyp_" & DocType.ToString())
        Select Case DocType
            Case EnumDoctype.lt
                Dim lt As New clsLadungstraeger
                lt.Load(DocKey)
                p(1) = lt.kurzbez
                lt = Nothing
            Case EnumDoctype.tp
                Dim tp As New clsTauschpartner
                tp.Load(DocKey)
                p(1) = tp.kurzbez
                tp = Nothing
            Case EnumDoctype.bewegungen
                p(1) = "[" & DocKey.ToString() & "]"
                ' Only transactions show the second panel of this splitter.
                SplitContainer3.Panel2Collapsed = False
        End Select
        Me.Text = ml.getML(Me.Name, p)

        ' Documenten Path bestimmen und erstellen
        DocPath = Database.SystemGetString("DocPath")
        ' The base folder must already exist, because only the per-record subfolders are created
        ' here.
        If Not System.IO.Directory.Exists(DocPath) Then
            MessageBox.Show(ml.getML("message052"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            Me.Close()
            Exit Sub
        End If

        Dim buf As String = "\"
        Select Case DocType
            Case EnumDoctype.bewegungen
                buf = buf & "transaction"
            Case EnumDoctype.lt
                buf = buf & "lt"
            Case EnumDoctype.tp
                buf = buf & "tp"
        End Select
        ' For example, base "D:\docs", type tp and key 7 give "D:\docs\tp\7". A base path ending
        ' in a backslash gives a doubled slash, which the next line collapses.
        buf = buf & "\" & CStr(DocKey)
        DocPath = DocPath & buf
        DocPath = RemoveMultipleSlashes(DocPath)
        ' CreateDirectory does nothing if the folder already exists, so reopening a record is
        ' harmless.
        System.IO.Directory.CreateDirectory(DocPath)

        ' Dokumentenpfad setzen
        tb_DocPath.Text = DocPath

    End Sub

    Private Sub frmDocBrowser_Shown(sender As Object, e As System.EventArgs) Handles MyBase.Shown
        WebBrowser1.Navigate(DocPath)
    End Sub

    Private Sub btnexplore_Click(sender As System.Object, e As System.EventArgs) Handles btnexplore.Click
        OpenWithSystem(DocPath)
    End Sub

    Private Sub btntagqr2doc_Click(sender As Object, e As System.EventArgs) Handles btntagqr2doc.Click
        Select Case DocType
            Case EnumDoctype.lt
                ' Quittungsbeleg
                ' Für alle Tauschpartner dieses Ladungstraegerkontos
                MakeAuswertung("-1", "-1", DocKey.ToString(), 0L, 0L, False, "", "", "", "", "", "", 0L, False, My.Settings.qrcodebeleg, cbpreviewqrreport.Checked, Nothing)
            Case EnumDoctype.tp
                ' Kontoauszug
                ' Für alle Ladungsträger dieses Kontos
                MakeAuswertung("-1", DocKey.ToString(), "-1", 0L, 0L, False, "", "", "", "", "", "", 0L, False, My.Settings.qrcodebeleg, cbpreviewqrreport.Checked, Nothing)
            Case EnumDoctype.bewegungen
                ' Lieferschein
                Dim b As New clsBuchung("", DateTime.MinValue)
                b.Load(DocKey)
                Dim ltlist As String = ""
                ' Collects the carrier keys of every movement in the booking as a comma list such
                ' as "3,5,9", keeping repeats.
                For Each bew As clsBewegung In b.bewegungen
                    If ltlist <> "" Then ltlist &= ","
                    ltlist &= CStr(bew.lt_key)
                Next
                MakeAuswertung(b.tp1.key, b.tp2.key, ltlist, 0L, 0L, True, "", "", "", "", "", "", b.kopf_key, False, My.Settings.qrcodebeleg, cbpreviewqrreport.Checked, Nothing)
                b = Nothing
        End Select
    End Sub
End Class

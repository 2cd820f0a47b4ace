' Runs a form that files scanned images and PDFs into a document store by the barcodes printed on
' them. Files enter a job list by dialog or drag and drop, each item's Tag holding the full path.
' A sort run then processes every item: PDFs are rendered to PNG pages by an external Ghostscript
' executable, pages are scanned for QR or Code 39 codes, and the first code decides the database
' table and target folder the file is moved into. Files that were moved are removed from the list;
' failures stay. The log pane, progress strip and list placeholder image are redrawn by helpers
' and two timers.
Imports System.IO
Imports System.Windows.Forms

Public Class frmAutoSort
    ''' <summary>
    ''' Path of the Ghostscript executable from the settings; if no file exists there, PDF jobs are
    ''' skipped rather than converted.
    ''' </summary>
    Private sGSexe As String
    ''' <summary>
    ''' Root folder of the document store, read from the database on load; sorted files go into
    ''' subfolders below it.
    ''' </summary>
    Private DocPath As String
    Private LogText As String
    ''' <summary>
    ''' Bounds of the first list item when last seen, so the scroll timer can detect scrolling by a
    ''' change in this rectangle.
    ''' </summary>
    Private lv_jobs_fistitembounds As Rectangle = New Rectangle
    ''' <summary>
    ''' Set by a second click on the start button during a run; the loop checks it after each item
    ''' and then resets it when the run ends.
    ''' </summary>
    Private SortAborted As Boolean = False
    Private SortInProgress As Boolean = False

    'Standards laden
    Private Sub frmAutoSort_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Rechte prüfen
        If Not CheckRight(rightGroups.rightGroupDocuments, rights.rightAccess, True, "") Then
            ' Without document access the form closes immediately and the rest of the setup is
            ' skipped.
            Me.Close()
            Exit Sub
        End If

        'Sprachdatei laden
        ml.Language_Set(Me)

        'LogBox einklappen
        SplitContainer1.Panel2Collapsed = True

        'Ghostscript laden
        sGSexe = My.Settings.GSexe

        'Ablagepfad lesen
        DocPath = Database.SystemGetString("DocPath")

        'ListView initialisieren
        With lv_jobs
            .View = View.Details
            ' One header-less column holds the path; its width is set later by SetColumnWidth.
            .Columns.Add("filename", -1, HorizontalAlignment.Left)
            .HeaderStyle = ColumnHeaderStyle.None
            .MultiSelect = True
            .FullRowSelect = True
            .ShowItemToolTips = True
        End With

    End Sub

    'Sortierung starten/anhalten
    Private Sub btnsortstartend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsortstartend.Click
        ' The start button doubles as a stop button: during a run a click only raises the abort
        ' flag, which the loop sees at its next Application.DoEvents.
        If SortInProgress Then
            SortAborted = True
            Exit Sub
        End If
        Dim isGhostscriptReady = File.Exists(sGSexe)
        ' A missing store root is fatal, so the form closes instead of sorting.
        If Not Directory.Exists(DocPath) Then
            MessageBox.Show(ml.getML("message052"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Me.Close()
            Exit Sub
        End If
        ' The warning only informs; the run continues and each PDF job is later logged as skipped.
        If IsPDFInCollection(Me.lv_jobs.Items) And Not isGhostscriptReady Then
            MessageBox.Show(ml.getML("message055"), My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        LogUpdate(ml.getML("sortlog001"))
        ' Every control that could change the list or the log layout is disabled while items are
        ' processed, because DoEvents keeps the form responsive during the run.
        SortInProgress = True
        btnsortstartend.Image = My.Resources.control_stop_square
        btnsortremovefromlist.Enabled = False
        btnsortcollapselog.Enabled = False
        btnsortadddtolist.Enabled = False
        btnsorteraselog.Enabled = False
        btnsortcopylog.Enabled = False
        lv_jobs.Enabled = False
        Me.Cursor = Cursors.AppStarting
        Dim lv_jobs_sel_items = lv_jobs.Items
        Dim lv_jobs_sel_items_count As Integer = lv_jobs_sel_items.Count
        Dim current_item_count As Integer = 0
        ' Selection is cleared first so that, after the loop, the selected items are exactly the
        ' ones moved successfully, and RemoveSelectedFromList drops only those.
        lv_jobs.SelectedItems.Clear()
        For Each item In lv_jobs_sel_items
            current_item_count += 1
            If DoSortJob(item.tag.ToString, isGhostscriptReady) Then
                item.selected = True
            End If
            'Prozentanzeige (Forschritt)
            Dim g As Graphics = pic_Progress.CreateGraphics
            ' Progress width grows per item, e.g. 3 items on a 300 pixel strip gives 100, 200 and
            ' 300 pixels.
            Dim w1 As Integer = current_item_count * (pic_Progress.Width / lv_jobs_sel_items_count)
            g.FillRectangle(Brushes.Blue, 0, 0, w1, pic_Progress.Height)
            g.Dispose()
            Application.DoEvents()
            If SortAborted Then
                LogUpdate(ml.getML("sortlog003"))
                Exit For
            End If
        Next
        ' Removes the successfully sorted items; failed or unprocessed ones remain for another
        ' run.
        RemoveSelectedFromList()
        Me.Cursor = Cursors.Arrow
        btnsortremovefromlist.Enabled = True
        btnsortcollapselog.Enabled = True
        btnsortadddtolist.Enabled = True
        btnsorteraselog.Enabled = True
        btnsortcopylog.Enabled = True
        lv_jobs.Enabled = True
        btnsortstartend.Image = My.Resources.control
        pic_Progress.Image = Nothing
        LogUpdate(ml.getML("sortlog002"))
        SortInProgress = False
        SortAborted = False
    End Sub

    'Dokumente aus Liste entfernen
    Private Sub btnsortremovefromlist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsortremovefromlist.Click
        RemoveSelectedFromList()
    End Sub

    'Datein hinzufügen
    Private Sub btnsortadddtolist_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsortadddtolist.Click
        Dim dialog As New OpenFileDialog
        With dialog
            .FileName = ""
            .Filter = "Pictures and PDF|*.bmp;*.jpg;*.png;*.tif;*.pdf"
            .Multiselect = True
            .ShowDialog()
        End With
        ' When the dialog is cancelled FileNames is empty, so AddToList adds nothing.
        AddToList(dialog.FileNames)
        dialog = Nothing
    End Sub

    'Log in die Zwischenablage kopieren
    Private Sub btnsortcopylog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsortcopylog.Click
        ' Clipboard.SetText rejects an empty string, hence the guard.
        If tb_log.Text <> "" Then
            Windows.Forms.Clipboard.SetText(tb_log.Text)
        End If
    End Sub

    'Dokumente per Drag&Drop hinzufügen
    Private Sub lv_jobs_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lv_jobs.DragDrop
        Dim files() As String = CType(e.Data.GetData(DataFormats.FileDrop, False), String())
        AddToList(files)
    End Sub

    'Per Drag&Drop hinzufügbare Dokumente prüfen
    Private Sub lv_jobs_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lv_jobs.DragEnter
        ' Only file drops are accepted; any other data shows the no-drop cursor.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then e.Effect = DragDropEffects.All Else e.Effect = DragDropEffects.None
    End Sub

    'Bei Größenänderung der Jobliste Hintergrundbild neuzeichnen
    Private Sub lv_jobs_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lv_jobs.Resize
        ' The old placeholder bitmap is freed and the redraw is deferred to the resize timer, so a
        ' drag-resize redraws once after it settles instead of on every step.
        If lv_jobs.BackgroundImage IsNot Nothing Then lv_jobs.BackgroundImage.Dispose()
        lv_jobs.BackgroundImage = Nothing
        tmrListViewResize.Start()
    End Sub

    'Log einklappen/ausklappen
    Private Sub btnsortcollapselog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsortcollapselog.Click
        ' Remembers the log pane width between clicks; 350 is used the first time the log is
        ' expanded.
        Static LogWidth As Integer = 350
        If Not SplitContainer1.Panel2Collapsed Then
            btnsortcollapselog.Image = My.Resources.application_sidebar_expand
            ' The pane width plus the splitter is taken off the form width so the job list keeps
            ' its size when the log collapses.
            LogWidth = SplitContainer1.Panel2.Width + SplitContainer1.SplitterWidth
            SplitContainer1.Panel2Collapsed = True
            Me.Width = Me.Width - LogWidth
            btnsortcopylog.Visible = False
            btnsorteraselog.Visible = False
        Else
            btnsortcollapselog.Image = My.Resources.application_sidebar_collapse
            ' Panel1's width is read before the form grows, then restored as splitter distance so
            ' the extra width goes to the log pane.
            Dim NewPos As Integer = SplitContainer1.Panel1.Width
            Me.Width = Me.Width + LogWidth
            SplitContainer1.Panel2Collapsed = False
            SplitContainer1.SplitterDistance = NewPos
            btnsortcopylog.Visible = True
            btnsorteraselog.Visible = True
        End If
    End Sub

    'Listview neuzeichnen
    Private Sub tmrListViewResize_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrListViewResize.Tick
        ' Stopping first makes the timer fire once per resize burst.
        tmrListViewResize.Stop()
        lv_jobsContentRefresh()
    End Sub

    'Bei Scrolländerung der Listview Hintergrundbild neuzeichnen
    Private Sub tmrListViewScroll_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrListViewScroll.Tick
        If lv_jobs.Items.Count < 1 Then Exit Sub
        ' Scrolling moves the first item's bounds; an unchanged rectangle means no redraw is
        ' needed.
        If lv_jobs_fistitembounds = lv_jobs.Items(0).Bounds Then Exit Sub
        lv_jobs_fistitembounds = lv_jobs.Items(0).Bounds
        lv_jobsContentRefresh()
    End Sub

    'Scrollbars hinzufügen
    Private Sub tb_log_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_log.TextChanged
        SetHScrollBarInLogBox()
    End Sub

    'Log löschen
    Private Sub btnsorteraselog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsorteraselog.Click
        tb_log.Clear()
    End Sub

    'Scrollbars anpassen
    Private Sub tb_log_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tb_log.SizeChanged
        SetHScrollBarInLogBox()
    End Sub
#Region "functions"

    ''' <summary>
    ''' Appends a timestamped line to the log, adding a line break only when text already exists,
    ''' then moves the caret to the start of the last line and scrolls so the newest entry is
    ''' visible.
    ''' </summary>
    Private Sub LogUpdate(ByVal Text As String)
        If (tb_log.Text <> "") Then tb_log.AppendText(ControlChars.NewLine)
        tb_log.AppendText("[" + DateString + " " + TimeString + "] " + Text)
        tb_log.Select(tb_log.GetFirstCharIndexOfCurrentLine, 0)
        tb_log.ScrollToCaret()
    End Sub
    ''' <summary>
    ''' Processes one job file: extracts codes from the image or from the PDF's rendered pages,
    ''' deletes those temporary PNGs, then lets AutosortByCode move the file. Returns True only if
    ''' the file was moved. A missing file returns False without logging.
    ''' </summary>
    Private Function DoSortJob(ByVal job_file As String, ByVal possiblePDF As Boolean) As Boolean
        Dim pdf_files As New List(Of String)
        Dim codes As New List(Of String)
        If Not File.Exists(job_file) Then Return False

        ' Any other extension leaves codes empty, so AutosortByCode returns False and the failure
        ' is logged below.
        Select Case Path.GetExtension(job_file).ToLower
            Case ".bmp", ".jpg", ".png", ".tif"
                LogUpdate(ml.getML("sortlog004", job_file))
                pdf_files.Add(job_file)
                codes = GetCodes(pdf_files)
            Case ".pdf"
                If possiblePDF Then
                    LogUpdate(ml.getML("sortlog004", job_file))
                    pdf_files = PdfGhost(job_file)
                    codes = GetCodes(pdf_files)
                    For Each item In pdf_files
                        LogUpdate(ml.getML("sortlog005", item))
                        ' The PNG pages are temporary and are deleted after code extraction,
                        ' whether or not codes were found.
                        File.Delete(item)
                    Next
                Else
                    LogUpdate(ml.getML("sortlog006", job_file))
                End If
        End Select

        If AutosortByCode(codes, job_file) Then
            Return True
        Else
            LogUpdate(ml.getML("sortlog007", job_file))
            Return False
        End If
    End Function

    ''' <summary>
    ''' Moves SourceFile into the folder of the record a code points to. Every branch inside the
    ''' loop returns, so only the first code is ever evaluated; an empty list falls through to
    ''' False. Example: code "key=17&amp;ct=123&amp;typ=lt" with a matching create_time in
    ''' ladungstraeger moves the file into DocPath\lt\17\.
    ''' </summary>
    Private Function AutosortByCode(ByVal codes As List(Of String), ByVal SourceFile As String) As Boolean
        Application.DoEvents()

        For Each code In codes
            Dim key As String = GetParameter(code, "key")
            Dim ct As String = GetParameter(code, "ct")
            ' Both key and ct must be present and numeric; a missing parameter comes back as
            ' Nothing, which VB compares equal to "".
            If key <> "" And IsNumeric(key) And ct <> "" And IsNumeric(ct) Then
                Dim typ As String = GetParameter(code, "typ")
                Dim dbTable As String = ""
                Dim dbFolder As String = ""
                ' A missing typ also compares equal to "", so codes without typ go to transaction
                ' records.
                If typ = "" Then
                    dbTable = "bewegungen_kopf"
                    dbFolder = "\transaction\"
                ElseIf typ = "lt" Then
                    dbTable = "ladungstraeger"
                    dbFolder = "\lt\"
                ElseIf typ = "tp" Then
                    dbTable = "tauschpartner"
                    dbFolder = "\tp\"
                Else
                    LogUpdate(ml.getML("sortlog016"))
                    Return False
                End If

                Dim dsCreateTime As DataSet
                Dim dtCreateTime As DataTable
                Dim dbCreateTime As Long = 0
                ' The key is checked as numeric before it is put into the query text.
                dsCreateTime = Database.DBSpecial.GetDataset("SELECT create_time FROM " & dbTable & " WHERE key = " & key, False)
                dtCreateTime = dsCreateTime.Tables("table")
                ' Only a single matching row supplies a create time; otherwise it stays 0 and the
                ' ct comparison below fails.
                If dtCreateTime.Rows.Count = 1 Then
                    dbCreateTime = dtCreateTime.Rows(0).Item("create_time").ToString()
                End If

                ' The ct value in the code must match the record's create time, so a code with the
                ' right key but a different ct is not filed.
                If ct = dbCreateTime Then
                    dbFolder = dbFolder & key.ToString
                    ' Duplicate backslashes from joining DocPath and the folder are collapsed by
                    ' RemoveMultipleSlashes.
                    Dim DestParentFolder As String = RemoveMultipleSlashes(DocPath & dbFolder & "\")
                    Directory.CreateDirectory(DestParentFolder)
                    Dim DestFile As String = DestParentFolder & Path.GetFileName(SourceFile)
                    ' An empty result means all version slots are taken, and the file is left in
                    ' place.
                    DestFile = VersionateFile(DestFile)
                    If DestFile <> "" Then
                        ' A file another process holds open is not moved, and the job counts as
                        ' failed.
                        If Not FileInUse(SourceFile) Then
                            File.Move(SourceFile, DestFile)
                            LogUpdate(ml.getML("sortlog008", DestFile))
                            Return True
                        Else
                            LogUpdate(ml.getML("sortlog014", SourceFile))
                            Return False
                        End If
                    Else
                        LogUpdate(ml.getML("sortlog009"))
                        Return False
                    End If
                Else
                    LogUpdate(ml.getML("sortlog015"))
                    Return False
                End If
            Else
                LogUpdate(ml.getML("sortlog016"))
                Return False
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Treats a file as in use when it cannot be opened for read/write with no sharing; any
    ''' exception counts. A nonexistent file returns False.
    ''' </summary>
    Public Function FileInUse(ByVal sFile As String) As Boolean
        Dim bReturn As Boolean = False

        If System.IO.File.Exists(sFile) Then

            Try
                Using ff As New IO.FileStream(sFile, IO.FileMode.Open, IO.FileAccess.ReadWrite, IO.FileShare.None)
                End Using
            Catch ex As Exception
                bReturn = True
            End Try

        End If

        FileInUse = bReturn

    End Function


    ''' <summary>
    ''' Returns the path unchanged if free; otherwise tries numbered variants .000 to .004 before
    ''' the extension, e.g. scan.pdf becomes scan.000.pdf, then scan.001.pdf. If all five exist it
    ''' returns "".
    ''' </summary>
    Private Function VersionateFile(ByVal File As String) As String
        If IO.File.Exists(File) Then
            For i = 0 To 4
                Dim NewFilePath As String = ""
                NewFilePath = IO.Path.GetDirectoryName(File) & "\" & IO.Path.GetFileNameWithoutExtension(File) & "." & Format(i, "000") & IO.Path.GetExtension(File)
                If Not IO.File.Exists(NewFilePath) Then
                    Return NewFilePath
                End If
            Next
            Return ""
        Else
            Return File
        End If
    End Function

    ''' <summary>
    ''' Reads a value from a query-style string: splits on "&amp;", then on "="; for
    ''' "key=17&amp;ct=5" and "ct" it returns "5". Text after a second "=" in a part is dropped, and
    ''' an absent name returns Nothing.
    ''' </summary>
    Private Function GetParameter(ByVal data As String, ByVal parameter As String) As String
        Dim i As Integer
        Dim result() As String
        Dim _parts() As String = Split(data, "&")
        For i = 0 To _parts.GetLength(0) - 1
            result = Split(_parts(i), "=")
            If result(0) = parameter AndAlso result.Length > 1 Then
                Return result(1)
            End If
        Next
        Return Nothing
    End Function

    'Prüfung, ob sich in der Collection der listview Dokumente befindet, welche eine PDF-Datei sind
    Private Function IsPDFInCollection(JobCol As ListView.ListViewItemCollection) As Boolean
        For Each item In JobCol
            If File.Exists(item.tag.ToString) Then
                If Path.GetExtension(item.tag.ToString).ToLower = ".pdf" Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function

    'Konvertierung einer einzelnen PDF-Datei in pngs
    Private Function PdfGhost(ByVal file As String) As List(Of String)
        Application.DoEvents()

        Dim PngOutputFilePath As String = Path.Combine(Path.GetDirectoryName(file), Path.GetFileNameWithoutExtension(file))

        Dim args As String = _
            "-q -dQUIET -dSAFER -dBATCH -dNOPAUSE -dNOPROMPT -dMaxBitmap=500000000 -dAlignToPixels=0 -dGridFitTT=2 -sDEVICE=pngalpha -dTextAlphaBits=4 -dGraphicsAlphaBits=4 -r150x150 -sOutputFile=""" & _
            PngOutputFilePath & "_page_%04d.png"" -f""" & file & """"

        Dim objProcess As New Process
        With objProcess
            .StartInfo.FileName = sGSexe
            .StartInfo.Arguments = args
            ' Both output streams are redirected and read asynchronously so Ghostscript cannot
            ' block on a full pipe while WaitForExit waits.
            .StartInfo.RedirectStandardOutput = True
            .StartInfo.RedirectStandardError = True
            .StartInfo.UseShellExecute = False
            .StartInfo.CreateNoWindow = True
            .Start()
            .BeginOutputReadLine()
            .BeginErrorReadLine()
            .WaitForExit()
        End With
        objProcess.Dispose()

        Dim page As New List(Of String)
        Dim pngPage As String
        ' Collects pages in order from 0001 and stops at the first missing number, so only a
        ' consecutive run of pages is returned.
        For i = 1 To 10000
            pngPage = PngOutputFilePath & "_page_" & Format(i, "0000") & ".png"
            If Not IO.File.Exists(pngPage) Then Exit For
            page.Add(pngPage)
            LogUpdate(ml.getML("sortlog010", pngPage))
        Next
        Return page
    End Function

    'Barcode extrahieren
    Private Function GetCodes(ByVal files As List(Of String)) As List(Of String)
        Dim codes As New List(Of String)
        For Each File As String In files
            If File <> "" And IO.File.Exists(File) Then
                Dim image As New Bitmap(File)
                Dim Result As List(Of String) = Nothing
                LogUpdate(ml.getML("sortlog011", File))
                ' Each image is tried at 100, 85, 70, 55, 40 and 25 percent, stopping at the first
                ' scale that yields any code; e.g. a 2480 pixel wide page is tried at 2108 pixels
                ' on the second pass.
                For resize As Integer = 100 To 25 Step -15
                    Dim resized As New Bitmap(image, image.Width / 100 * resize, image.Height / 100 * resize)
                    Result = ExtractBarCode(resized)
                    resized.Dispose()
                    If (Result IsNot Nothing) Then
                        For Each Code In Result
                            codes.Add(Code)
                            LogUpdate(ml.getML("sortlog012", Code))
                        Next
                        Exit For
                    End If
                Next
                image.Dispose()
                ' Counts codes from all files so far, so the no-code message appears only until
                ' the first code is found.
                If (codes.Count = 0) Then LogUpdate(ml.getML("sortlog013"))
            End If
        Next
        Return codes
    End Function

    'Barcode aus Bild raussuchen
    Private Function ExtractBarCode(ByVal Image As Bitmap) As List(Of String)
        Application.DoEvents()
        Dim reader As New ZXing.BarcodeReader
        Dim enabledTypes As New List(Of ZXing.BarcodeFormat)
        enabledTypes.Add(ZXing.BarcodeFormat.QR_CODE)
        enabledTypes.Add(ZXing.BarcodeFormat.CODE_39)
        reader.Options.PossibleFormats = enabledTypes
        reader.Options.TryHarder = True
        Dim results As ZXing.Result() = reader.DecodeMultiple(Image)
        If Not IsNothing(results) Then
            Dim resultList As New List(Of String)
            For Each Result In results
                resultList.Add(Result.ToString())
            Next
            Return resultList
        Else
            Return Nothing
        End If
    End Function

    'Dokumente zur Liste hinzufügen und Ansicht aktualisieren
    Private Sub AddToList(ByVal files As String())
        ' The list is hidden while items are added to avoid repainting per item.
        lv_jobs.Visible = False
        Me.Cursor = Cursors.WaitCursor

        ' Snapshot of existing paths at indices 1 to Count; index 0 stays unused, matching the
        ' loop below that starts at 1.
        Dim arrItemsExists(lv_jobs.Items.Count) As String
        Dim max = lv_jobs.Items.Count
        For i = 1 To max
            arrItemsExists(i) = CType(lv_jobs.Items.Item(i - 1).Tag, String)
        Next

        Dim maxCount As Integer = files.Length - 1
        For x As Integer = 0 To maxCount
            Dim extension As String = IO.Path.GetExtension(files(x)).ToLower
            ' Only the image and PDF types DoSortJob can handle are added; others are skipped but
            ' still advance the progress strip.
            If extension = ".bmp" OrElse extension = ".jpg" OrElse extension = ".png" OrElse extension = ".tif" OrElse extension = ".pdf" Then
                Dim containsDocument As Boolean = True
                ' A path already in the list is not added a second time.
                For i = 1 To UBound(arrItemsExists)
                    If files(x) = arrItemsExists(i) Then
                        containsDocument = False
                        Exit For
                    End If
                Next i
                If containsDocument Then
                    Dim obj As New ListViewItem
                    obj.Text = files(x)
                    obj.ToolTipText = files(x)
                    obj.Tag = files(x)
                    lv_jobs.Items.Add(obj)
                End If
            End If
            'Prozentanzeige (Forschritt)
            Dim g As Graphics = pic_Progress.CreateGraphics
            Dim w1 As Integer = (x + 1) * (pic_Progress.Width / (maxCount + 1))
            g.FillRectangle(Brushes.Blue, 0, 0, w1, pic_Progress.Height)
            g.Dispose()
            Application.DoEvents()
        Next

        pic_Progress.Image = Nothing
        lv_jobs.Visible = True
        Me.Cursor = Cursors.Arrow
        ' Storing the first item's bounds now stops the scroll timer from redrawing again right
        ' after this refresh.
        If lv_jobs.Items.Count > 0 Then lv_jobs_fistitembounds = lv_jobs.Items(0).Bounds
        lv_jobsContentRefresh()
    End Sub

    'Spaltenbreite anpassen
    Private Sub SetColumnWidth()
        'Zu lange Texte kürzen
        For Each x As ListViewItem In lv_jobs.Items
            ' Only items inside the visible height are measured and shortened; items out of view
            ' get "..." and are restored from Tag when they scroll into view.
            If (x.Position.Y >= 0) And (x.Position.Y < lv_jobs.Height) Then
                x.Text = x.Tag
                Dim CropForm As Integer = 0
                ' Removes a growing block from the middle of the path and puts "..." in its place
                ' until the text fits the list width minus 30 pixels, or nothing more can be
                ' removed.
                While (TextRenderer.MeasureText(x.Text, lv_jobs.Font).Width > (lv_jobs.Width - 30)) AndAlso (CropForm <= x.Tag.ToString.Length)
                    x.Text = x.Tag.ToString.Remove((x.Tag.ToString.Length - CropForm) / 2, CropForm)
                    x.Text = x.Text.ToString.Insert((x.Tag.ToString.Length - CropForm) / 2, "...")
                    CropForm += 1
                End While
            Else
                x.Text = "..."
            End If
        Next
        lv_jobs.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        Dim aw As Integer = lv_jobs.Columns(0).Width
        Dim cw As Integer = lv_jobs.Width - 25
        ' The column is at least the list width minus 25, so rows span the whole view even for
        ' short paths.
        lv_jobs.Columns(0).Width = IIf(aw < cw, cw, aw)
    End Sub

    'Hintergrundbild zeichnen und Spaltenbreite anpassen
    Private Sub lv_jobsContentRefresh()
        If lv_jobs.BackgroundImage IsNot Nothing Then lv_jobs.BackgroundImage.Dispose()
        lv_jobs.BackgroundImage = Nothing
        If lv_jobs.Items.Count = 0 Then
            Dim image_ratio As Integer = False
            Dim image_width As Integer
            Dim image_height As Integer
            Dim image_left As Integer = 0
            Dim image_top As Integer = 0
            Dim image_offcet As Integer = 0
            image_ratio = CType(My.Resources.drag_document_new.Width / My.Resources.drag_document_new.Height, Integer)
            ' The picture is fitted to the shorter side and shrunk by 20 percent, with half of
            ' that as margin; e.g. a 400x300 list and ratio 1 gives a 240x240 image at left 80,
            ' top 30.
            If lv_jobs.Width < lv_jobs.Height Then
                image_width = lv_jobs.Width
                image_height = CType(lv_jobs.Width / image_ratio, Integer)
                image_top = CType((lv_jobs.Height - image_height) / 2, Integer)
                image_offcet = image_width / 100 * 20
            Else
                image_width = lv_jobs.Height * image_ratio
                image_height = lv_jobs.Height
                image_left = (lv_jobs.Width - image_width) / 2
                image_offcet = image_height / 100 * 20
            End If
            Dim viewImage As Bitmap = New Bitmap(My.Resources.drag_document_new, image_width - image_offcet, image_height - image_offcet)
            Dim viewTarget As Bitmap = New Bitmap(lv_jobs.Width, lv_jobs.Height)
            Dim g As Graphics = Graphics.FromImage(viewTarget)
            g.FillRectangle(Brushes.White, 0, 0, lv_jobs.Width, lv_jobs.Height)
            image_left += image_offcet / 2
            image_top += image_offcet / 2
            g.DrawImage(viewImage, image_left, image_top)
            g.Dispose()
            viewImage.Dispose()
            lv_jobs.BackgroundImage = viewTarget
        End If
        If lv_jobs.Columns.Count > 0 Then SetColumnWidth()
    End Sub

    'Dokumente aus Liste entfernen
    Private Sub RemoveSelectedFromList()
        Me.Cursor = Cursors.WaitCursor
        ' Items are removed one at a time because the selection collection changes with each
        ' removal.
        Do While lv_jobs.SelectedItems.Count > 0
            lv_jobs.Items.Remove(lv_jobs.SelectedItems(0))
        Loop
        Me.Cursor = Cursors.Arrow
        lv_jobsContentRefresh()
    End Sub

    'Scrollbars in Log anpassen
    Private Sub SetHScrollBarInLogBox()
        ' Changing ScrollBars can resize the text box and raise SizeChanged, which calls this
        ' method again; the static lock ends that recursion.
        Static myReteatLock As Boolean
        If (myReteatLock) Then Exit Sub
        myReteatLock = True
        With tb_log
            Dim size As Size = TextRenderer.MeasureText(.Text, .Font)
            ' The vertical bar is needed once the measured text height plus one font size exceeds
            ' the client height; the horizontal bar once the longest line is wider than the client
            ' area.
            Dim flagV As Boolean = (.ClientSize.Height < size.Height + .Font.Size)
            Dim flagH As Boolean = (.ClientSize.Width < size.Width)
            If flagV And flagH Then
                .ScrollBars = ScrollBars.Both
            ElseIf Not flagV And Not flagH Then
                .ScrollBars = ScrollBars.None
            ElseIf flagV And Not flagH Then
                .ScrollBars = ScrollBars.Vertical
            Else
                .ScrollBars = ScrollBars.Horizontal
            End If
        End With
        myReteatLock = False
    End Sub


#End Region

End Class

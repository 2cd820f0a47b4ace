Imports System.Reflection
Imports FastReport

Public Class DocumentsTests
    ''' <summary>
    ''' The program takes its DocPath system value from this new temp folder, and record folders are
    ''' created under it.
    ''' </summary>
    Private Shared Function NewDocRoot() As String
        Dim root As String = Path.Combine(Path.GetTempPath, "pkt3docs_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(root)
        Database.SystemSet("DocPath", root)
        Return root
    End Function

    Private Shared Function CreateTime(table As String, key As Integer) As Long
        ' The record's create_time is returned as a Long; the QR texts below pair it with the key.
        Return CLng(Database.DBSpecial.GetDataset("SELECT create_time FROM " & table & " WHERE key = " & key).Tables("table").Rows(0)(0))
    End Function

    ' The document browser of each record kind creates and shows the record's folder, and its QR
    ' label hands the QR report that record.
    <Fact>
    Public Sub BrowserCreatesRecordFolderAndPrintsItsQRLabel()
        TestEnv.NewSQLiteDB()
        Dim root As String = NewDocRoot()
        ' The QR label report file is set in the settings, and the click below must open that
        ' file.
        Palettenkonto_v3.My.MySettings.Default.qrcodebeleg = ReportFile("QR-Code.frx")
        Dim tp As Integer = NewTP("A"), tp2 As Integer = NewTP("B"), lt As Integer = NewLT("X")
        Dim kopf As Integer = NewBooking(tp, tp2, Now, lt, 3, 0)
        ' A second booking exists so that the label data must be narrowed to one head.
        NewBooking(tp, tp2, Now, lt, 9, 0)
        ' Each tuple holds the document type, the record key, the folder name, the table in the
        ' report data and the column that must equal the key; booking lines are matched through
        ' kopf_key.
        For Each c In {(EnumDoctype.tp, tp, "tp", "tauschpartner", "key"),
                       (EnumDoctype.lt, lt, "lt", "ladungstraeger", "key"),
                       (EnumDoctype.bewegungen, kopf, "transaction", "bewegungen", "kopf_key")}
            Dim f As New frmDocBrowser With {.DocType = c.Item1, .DocKey = c.Item2}
            f.Show()
            Application.DoEvents()
            ' The record's folder is root\folder-name\key.
            Dim folder As String = Path.Combine(root, c.Item3, CStr(c.Item2))
            Assert.True(Directory.Exists(folder))
            Assert.Equal(root & "\" & c.Item3 & "\" & c.Item2, f.tb_DocPath.Text)

            ' With preview checked, the report is shown in Preview mode; Shown gives back the
            ' Report produced by the click.
            f.cbpreviewqrreport.Checked = True
            Dim r As Report = Shown(Sub() f.btntagqr2doc.PerformClick())
            Assert.Equal(ReportFile("QR-Code.frx"), r.FileName)
            Assert.Equal("Preview", r.LastMode)
            Dim rows As DataTable = r.RegisteredData.Tables(c.Item4)
            Assert.NotEmpty(rows.Rows)
            ' Every row of the registered table carries this record's key, so the other booking's
            ' line is not in the label data.
            Assert.All(rows.Rows.Cast(Of DataRow), Sub(row) Assert.Equal(c.Item2, CInt(row(c.Item5))))
            f.Close()
        Next
    End Sub

    <Fact>
    Public Sub BrowserWithoutDocPathShowsMessage052()
        TestEnv.NewSQLiteDB()
        ' The new database has no DocPath, so opening the browser gives message052 and the window
        ' is closed or hidden.
        Dim f As New frmDocBrowser With {.DocType = EnumDoctype.lt, .DocKey = NewLT("X")}
        f.Show()
        Application.DoEvents()
        Assert.Equal(ml.getML("message052"), LastMessage())
        Assert.True(f.IsDisposed OrElse Not f.Visible)
    End Sub

    <Fact>
    Public Sub AutosortIsRefusedWithoutLicence()
        Dim f As frmMain = ShowMainWithNewDB()
        ' The number of open frmAutoSort windows is counted before and after the click, so a
        ' refused start adds none.
        Dim open As Integer = Application.OpenForms.OfType(Of frmAutoSort).Count
        f.MnuautosortToolStripMenuItem.PerformClick()
        Assert.Equal(ml.getML("message060"), LastMessage())
        Assert.Equal(open, Application.OpenForms.OfType(Of frmAutoSort).Count)
        f.Close()
    End Sub

    ''' <summary>Opens frmAutoSort, lists the files and runs its start button once.</summary>
    Private Shared Function RunAutosort(ParamArray files As String()) As frmAutoSort
        Dim f As New frmAutoSort
        f.Show()
        Application.DoEvents()
        ' AddToList is private and is called through reflection; {files} wraps the string array as
        ' the one argument.
        GetType(frmAutoSort).GetMethod("AddToList", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {files})
        f.btnsortstartend.PerformClick()
        Return f
    End Function

    ''' <summary>A path named scan.ext in a new folder of its own.</summary>
    Private Shared Function ScanFile(ext As String) As String
        ' Each scan gets its own new folder, so every scan can be called scan.ext and the folder
        ' can be checked for leftover files.
        Dim file As String = Path.Combine(Path.GetTempPath, "pkt3scan_" & Guid.NewGuid.ToString("N"), "scan" & ext)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Return file
    End Function

    Private Shared Function QRScan(text As String) As String
        Dim file As String = ScanFile(".png")
        GetQRCode(text).Save(file, Imaging.ImageFormat.Png)
        Return file
    End Function

    ' A scan whose QR code names a record and its create time is moved into the record's folder;
    ' a name that is taken gets a version number.
    <Fact>
    Public Sub AutosortMovesMatchingScansIntoRecordFolders()
        TestEnv.NewSQLiteDB()
        Dim root As String = NewDocRoot()
        Dim tp As Integer = NewTP("A"), lt As Integer = NewLT("X")
        Dim kopf As Integer = NewBooking(tp, NewTP("B"), Now, lt, 1, 0)
        ' A file is already named scan.png in the booking's folder, so the moved scan has to take
        ' the name scan.000.png.
        Directory.CreateDirectory(Path.Combine(root, "transaction", CStr(kopf)))
        File.WriteAllText(Path.Combine(root, "transaction", CStr(kopf), "scan.png"), "taken")
        ' A code without typ refers to a booking head; typ=lt and typ=tp refer to a carrier and a
        ' partner.
        Dim scans As String() = {QRScan("key=" & kopf & "&ct=" & CreateTime("bewegungen_kopf", kopf)),
                                 QRScan("key=" & lt & "&ct=" & CreateTime("ladungstraeger", lt) & "&typ=lt"),
                                 QRScan("key=" & tp & "&ct=" & CreateTime("tauschpartner", tp) & "&typ=tp")}

        Dim f As frmAutoSort = RunAutosort(scans)

        Assert.True(File.Exists(Path.Combine(root, "transaction", CStr(kopf), "scan.000.png")))
        Assert.True(File.Exists(Path.Combine(root, "lt", CStr(lt), "scan.png")))
        Assert.True(File.Exists(Path.Combine(root, "tp", CStr(tp), "scan.png")))
        ' Moved scans are gone from their old place, and the job list is empty.
        Assert.All(scans, Sub(s) Assert.False(File.Exists(s)))
        Assert.Empty(f.lv_jobs.Items)
        f.Close()
    End Sub

    ' A code whose create time differs from the record's, or that is no document code, leaves the
    ' scan in place and in the list, and the log says why.
    <Fact>
    Public Sub AutosortKeepsScansThatDontMatch()
        TestEnv.NewSQLiteDB()
        Dim root As String = NewDocRoot()
        Dim lt As Integer = NewLT("X")
        ' The create time is one off, so the key matches but the record does not.
        Dim wrongTime As String = QRScan("key=" & lt & "&ct=" & (CreateTime("ladungstraeger", lt) + 1) & "&typ=lt")
        ' The code has a key with no value.
        Dim noValue As String = QRScan("key&ct=1")

        Dim f As frmAutoSort = RunAutosort(wrongTime, noValue)

        Assert.True(File.Exists(wrongTime))
        Assert.True(File.Exists(noValue))
        Assert.Equal(2, f.lv_jobs.Items.Count)
        ' No folder is created for a record when its scan did not match.
        Assert.False(Directory.Exists(Path.Combine(root, "lt", CStr(lt))))
        Assert.Contains(ml.getML("sortlog015"), f.tb_log.Text)
        Assert.Contains(ml.getML("sortlog016"), f.tb_log.Text)
        Assert.Contains(ml.getML("sortlog007", wrongTime), f.tb_log.Text)
        f.Close()
    End Sub

    ' A PDF scan is rendered by Ghostscript (the GSexe setting) and sorted by the code on its page;
    ' the rendered pages are removed.
    <Fact>
    Public Sub AutosortReadsPDFThroughGhostscript()
        TestEnv.NewSQLiteDB()
        Dim root As String = NewDocRoot()
        ' The Ghostscript executable path is set before the scan is sorted.
        Palettenkonto_v3.My.MySettings.Default.GSexe = "/usr/bin/gs"
        Dim lt As Integer = NewLT("X")
        Dim pdf As String = ScanFile(".pdf")
        WriteQRPdf(pdf, "key=" & lt & "&ct=" & CreateTime("ladungstraeger", lt) & "&typ=lt")

        Dim f As frmAutoSort = RunAutosort(pdf)

        Assert.True(File.Exists(Path.Combine(root, "lt", CStr(lt), "scan.pdf")))
        ' Files named *_page_* that were rendered next to the PDF must be deleted afterwards.
        Assert.Empty(Directory.GetFiles(Path.GetDirectoryName(pdf), "*_page_*"))
        f.Close()
    End Sub

    ''' <summary>A one-page PDF whose content draws the QR code's modules as filled squares.</summary>
    Private Shared Sub WriteQRPdf(file As String, text As String)
        ' ZXing builds the module matrix with error correction level M.
        Dim m = ZXing.QrCode.Internal.Encoder.encode(text, ZXing.QrCode.Internal.ErrorCorrectionLevel.M).Matrix
        Dim content As New Text.StringBuilder
        For y As Integer = 0 To m.Height - 1
            For x As Integer = 0 To m.Width - 1
                ' Each dark module becomes a 6-point square whose corner is at x 100+6x and y
                ' 700-6y, with y going down the page because PDF y grows upward; for example,
                ' module (2,3) gives "112 682 6 6 re".
                If m(x, y) = 1 Then content.Append(String.Format("{0} {1} 6 6 re ", 100 + x * 6, 700 - y * 6))
            Next
        Next
        ' One "f" at the end fills all the rectangles collected before it.
        content.Append("f")
        ' There are four objects: catalog, page tree, one page of 595 by 842 points, and the
        ' content stream with its length.
        Dim objs As String() = {"<< /Type /Catalog /Pages 2 0 R >>",
                                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 595 842] /Contents 4 0 R >>",
                                "<< /Length " & content.Length & " >>" & vbLf & "stream" & vbLf & content.ToString & vbLf & "endstream"}
        Dim pdf As New Text.StringBuilder("%PDF-1.4" & vbLf)
        Dim offsets As New List(Of Integer)
        For i As Integer = 0 To objs.Length - 1
            ' Each object's offset is taken before it is written; with ASCII text the
            ' StringBuilder length equals the byte offset.
            offsets.Add(pdf.Length)
            pdf.Append((i + 1) & " 0 obj" & vbLf & objs(i) & vbLf & "endobj" & vbLf)
        Next
        Dim xref As Integer = pdf.Length
        ' Entry 0 is the free head with generation 65535. Each entry is 20 bytes: a 10-digit
        ' offset, a space, a 5-digit generation, a space, a letter, a space and LF.
        pdf.Append("xref" & vbLf & "0 " & (objs.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o As Integer In offsets
            pdf.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        ' startxref gives the byte offset where the xref table begins.
        pdf.Append("trailer" & vbLf & "<< /Size " & (objs.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
        ' ASCII encoding keeps one byte for each character, so the recorded offsets stay correct.
        IO.File.WriteAllText(file, pdf.ToString, System.Text.Encoding.ASCII)
    End Sub
End Class

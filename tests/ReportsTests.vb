Imports FastReport

''' <summary>
''' Records for the report and document tests, written through the program's own classes.
''' </summary>
Friend Module ReportData
    Public Function NewTP(kurzbez As String) As Integer
        Dim tp As New clsTauschpartner
        tp.kurzbez = kurzbez
        tp.bez1 = kurzbez
        Assert.True(tp.Update)
        Return CInt(tp.key)
    End Function

    Public Function NewLT(kurzbez As String) As Integer
        Dim lt As New clsLadungstraeger
        lt.kurzbez = kurzbez
        lt.bez1 = kurzbez
        Assert.True(lt.Update)
        Return CInt(lt.key)
    End Function

    ''' <summary>A booking of one carrier line: tp1 takes in, tp2 gives out.</summary>
    Public Function NewBooking(tp1 As Integer, tp2 As Integer, zeit As Date, lt As Integer, tp1_lt As Integer, tp2_lt As Integer) As Integer
        Dim b As New clsBuchung(tp1, tp2, zeit)
        b.AddBewegung(0, lt, tp1_lt, 1, tp2_lt, 1, "")
        Assert.True(b.UpdateComplete)
        Return b.kopf_key
    End Function

    ''' <summary>A report file of the program, as the settings point to it.</summary>
    Public Function ReportFile(name As String) As String
        Return Path.Combine(TestEnv.OutDir, "Reports", name)
    End Function

    ''' <summary>
    ''' Shows frmMain, then connects a new database: frmMain's start connects or disconnects by the
    ''' settings. The tip window's default instance is dropped before and after, since the watcher
    ''' answers each window object only once.
    ''' </summary>
    Public Function ShowMainWithNewDB() As frmMain
        TestEnv.Init()
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        FormHandlers("frmTip") = Sub(tip) tip.Close()
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        TestEnv.NewSQLiteDB()
        FormHandlers("frmTip") = Sub(tip) tip.Close()
        Return f
    End Function

    ''' <summary>Runs a report call and returns the report it showed (Nothing if none).</summary>
    Public Function Shown(call_ As Action) As Report
        Report.LastShown = Nothing
        call_()
        Return Report.LastShown
    End Function
End Module

Public Class ReportsTests
    ' Auswertung › Aufrufen passes the main partner, the selected partner and carrier, the date
    ' range and the filter fields; the picked .frx is handed in as the menu's dialog would.
    <Fact>
    Public Sub AnalysisHoldsTheAccountsBookingsUpToTheEndDate()
        TestEnv.NewSQLiteDB()
        Dim a As Integer = NewTP("A"), b As Integer = NewTP("B"), c As Integer = NewTP("C")
        Dim x As Integer = NewLT("X"), y As Integer = NewLT("Y")
        NewBooking(a, b, #3/1/2024 10:00#, x, 10, 4)
        NewBooking(b, a, #3/5/2024 10:00#, x, 3, 7)   ' other direction: A takes in 7, gives 3
        NewBooking(a, b, #3/9/2024 10:00#, x, 100, 0)  ' after the end date
        NewBooking(a, c, #3/2/2024 10:00#, x, 50, 0)   ' other partner
        NewBooking(a, b, #3/2/2024 10:00#, y, 60, 0)   ' other carrier
        Dim ab As Long = GetTimestamp(#3/1/2024#), bis As Long = GetTimestamp(#3/5/2024#)

        Dim r As Report = Shown(Sub() MakeAuswertung(a.ToString, b.ToString, x.ToString, ab, bis, False, "", "", "", "", "", "", 0, False, ReportFile("Tauschbeleg.frx"), True, DBBenutzer))

        Assert.Equal("Preview", r.LastMode)
        Dim rows As DataTable = r.RegisteredData.Tables("bewegungen")
        Assert.Equal(2, rows.Rows.Count)
        Assert.All(rows.Rows.Cast(Of DataRow), Sub(row)
                                                   Assert.Equal(a, CInt(row("main_tp_key")))
                                                   Assert.Equal(b, CInt(row("selected_tp_key")))
                                                   Assert.Equal(x, CInt(row("lt_key")))
                                               End Sub)
        Assert.Equal(17L, CLng(rows.Compute("SUM(Eingang)", "")))
        Assert.Equal(7L, CLng(rows.Compute("SUM(Ausgang)", "")))
        Assert.Equal(ab, r.Parameters("datum_ab"))
        Assert.Equal(bis, r.Parameters("datum_bis"))
        Assert.Equal(0, r.RegisteredData.Tables("bestand").Rows.Count)

        ' Against all partners without a filter the stock table comes along.
        Database.DBSpecial.ExecuteNonQuery("INSERT INTO bestand (tp_key, lt_key, value, minvalue) VALUES (" & a & ", " & x & ", 20, 0)")
        r = Shown(Sub() MakeAuswertung(a.ToString, "SELECT key FROM tauschpartner WHERE killed = 0", x.ToString, ab, bis, False, "", "", "", "", "", "", 0, False, ReportFile("Tauschbeleg.frx"), True, DBBenutzer))
        Assert.Equal(3, r.RegisteredData.Tables("bewegungen").Rows.Count)
        Assert.Equal(20, CInt(r.RegisteredData.Tables("bestand").Rows(0)("value")))
    End Sub

    ''' <summary>A licence that a test sets for itself; the program has no way to a valid one.</summary>
    Private Class TestLicence
        Inherits clsLicence
        Public Overrides ReadOnly Property Valid As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ' Verwalten and Neu both end in MakeAuswertung's licence check before any file is asked for;
    ' behind that check, edit mode opens the designer.
    <Fact>
    Public Sub ReportDesignIsRefusedWithoutLicenceAndOpensBehindIt()
        Dim f As frmMain = ShowMainWithNewDB()
        For Each item As ToolStripMenuItem In {f.EditanalysisToolStripMenuItem, f.CreateanalysisToolStripMenuItem}
            Messages.Clear()
            Assert.Null(Shown(Sub() item.PerformClick()))
            Assert.Equal(ml.getML("message056"), LastMessage())
        Next
        Messages.Clear()
        Assert.Null(Shown(Sub() MakeAuswertung("-1", "-1", "-1", Editmode:=True, ReportFile:=ReportFile("Tauschbeleg.frx"))))
        Assert.Equal(ml.getML("message056"), LastMessage())

        Allgemein.Licence = New TestLicence
        Try
            Dim r As Report = Shown(Sub() MakeAuswertung("-1", "-1", "-1", Editmode:=True, ReportFile:=ReportFile("Tauschbeleg.frx")))
            Assert.Equal("Design", r.LastMode)
            Assert.Equal(ReportFile("Tauschbeleg.frx"), r.FileName)
            Assert.False(r.Pages(0).Watermark.Enabled)
        Finally
            Allgemein.Licence = New clsLicence
        End Try
        f.Close()
    End Sub

    ' frmBuchung's OK with "Tauschbeleg" prints the slip of the booking just stored, and only that.
    <Fact>
    Public Sub SlipAfterNewBookingShowsThatBookingOnly()
        TestEnv.NewSQLiteDB()
        Dim a As Integer = NewTP("A"), b As Integer = NewTP("B"), x As Integer = NewLT("X")
        Dim older As Integer = NewBooking(a, b, Now.AddHours(-1), x, 5, 0)
        Palettenkonto_v3.My.MySettings.Default.standardtbeleg = ReportFile("Tauschbeleg.frx")
        Dim frm As frmBuchung = Palettenkonto_v3.My.MyProject.Forms.frmBuchung
        frm.buchung(0) = New clsBuchung(a, b, Now)
        frm.buchung(0).AddBewegung(0, x, 0, 1, 8, 1, "")
        FormHandlers("frmBuchung") = Sub(f)
                                         Dim fb As frmBuchung = CType(f, frmBuchung)
                                         fb.cbtbeleg.Checked = True
                                         fb.cbpreviewtbeleg.Checked = True
                                         fb.btnok.PerformClick()
                                     End Sub
        Dim r As Report = Shown(Sub() frm.ShowDialog())
        Dim key As Integer = frm.buchung(0).kopf_key
        Palettenkonto_v3.My.MyProject.Forms.frmBuchung = Nothing

        Assert.NotEqual(older, key)
        Assert.Equal("Preview", r.LastMode)
        Assert.Equal(ReportFile("Tauschbeleg.frx"), r.FileName)
        Dim rows As DataTable = r.RegisteredData.Tables("bewegungen")
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal(key, CInt(rows.Rows(0)("kopf_key")))
        Assert.Equal(8, CInt(rows.Rows(0)("Ausgang")))
        Assert.Equal(CLng(key), r.Parameters("buchungnr"))
    End Sub

    ' The unlicensed program marks every report loaded from a file and offers no design buttons.
    <Fact>
    Public Sub UnlicensedReportCarriesDemoWatermark()
        TestEnv.NewSQLiteDB()
        Dim x As Integer = NewLT("X")
        Dim r As Report = Shown(Sub() MakeAuswertung("-1", "-1", x.ToString, ReportFile:=ReportFile("QR-Code.frx"), WithPreview:=False))
        Assert.Equal("Print", r.LastMode)
        Assert.True(r.Pages(0).Watermark.Enabled)
        Assert.Equal("DEMO DEMO DEMO DEMO", r.Pages(0).Watermark.Text)
        Assert.Equal(PreviewButtons.None, New EnvironmentSettings().PreviewSettings.Buttons And PreviewButtons.Design)
    End Sub
End Class

Imports Palettenkonto_v3

Public Class MobileTests

    ''' <summary>
    ''' The second argument receives the key of the inserted row, and the statement must succeed.
    ''' </summary>
    Private Function Exec(sql As String) As Integer
        Dim key As Integer = 0
        Assert.True(Database.DBSpecial.ExecuteNonQuery(sql, key))
        Return key
    End Function

    Private Function Rows(sql As String) As DataRowCollection
        Return Database.DBSpecial.GetDataset(sql).Tables("table").Rows
    End Function

    ''' <summary>
    ''' The named columns are returned as strings in the given order, so a whole row can be compared
    ''' with one array.
    ''' </summary>
    Private Function Vals(r As DataRow, ParamArray cols As String()) As String()
        Return cols.Select(Function(col) r(col).ToString).ToArray
    End Function

    Private Function NewTP(name As String) As Integer
        Return Exec("INSERT INTO tauschpartner (kurzbez, bez1) VALUES ('" & name & "', '" & name & "')")
    End Function

    Private Function NewLT(name As String) As Integer
        Return Exec("INSERT INTO ladungstraeger (kurzbez, bez1) VALUES ('" & name & "', '" & name & "')")
    End Function

    ''' <summary>A head and its lines as the phone app writes them.</summary>
    Private Sub MobileHead(key As Integer, session As String, tp1 As Integer, tp2 As Integer, belegnr As String, ParamArray lines As Integer()())
        ' Zeit and create_time are stored as GetTimestamp values of fixed times; the text and
        ' userfield1 derive from belegnr, so each imported booking can be recognised.
        Database.DBSpecial.ExecuteNonQuery("INSERT INTO mobil_bewegungen_kopf (key, session_id, belegnr, text, zeit, tp1_key, tp2_key, create_user, create_time, userfield1) VALUES (" &
            key & ", '" & session & "', '" & belegnr & "', 'Text " & belegnr & "', " & GetTimestamp(New Date(2024, 5, 2, 10, 30, 0)) & ", " & tp1 & ", " & tp2 & ", 'handy', " & GetTimestamp(New Date(2024, 5, 2, 10, 31, 0)) & ", 'uf " & belegnr & "')")
        ' Each line array holds lt_key, tp1_lt, tp1_lt_multi, tp2_lt and tp2_lt_multi, in that
        ' order.
        For Each l As Integer() In lines
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO mobil_bewegungen (bewegungen_kopf_key, session_id, lt_key, tp1_lt, tp1_lt_multi, tp2_lt, tp2_lt_multi, bemerkung) VALUES (" &
                key & ", '" & session & "', " & l(0) & ", " & l(1) & ", " & l(2) & ", " & l(3) & ", " & l(4) & ", 'bem " & belegnr & "')")
        Next
    End Sub

    Private Sub ClickImport()
        ' Any tip window is closed so that the import menu click is not blocked.
        FormHandlers("frmTip") = Sub(tip) tip.Close()
        Palettenkonto_v3.My.MyProject.Forms.frmMain.MnumobileimportToolStripMenuItem.PerformClick()
    End Sub

    <Theory, InlineData(False), InlineData(True)>
    Public Sub ImportTurnsHeadsWithLinesIntoBookings(PostgreSQL As Boolean)
        If PostgreSQL Then TestEnv.NewPostgreSQLDB() Else TestEnv.NewSQLiteDB()
        Dim a As Integer = NewTP("A"), b As Integer = NewTP("B"), c As Integer = NewTP("C")
        Dim l1 As Integer = NewLT("L1"), l2 As Integer = NewLT("L2")
        ' Both heads have key 7 but different session ids, and both are imported, so message062
        ' reports 2.
        MobileHead(7, "s1", a, b, "M-1", {l1, 5, 1, 0, 1}, {l2, 0, 1, 3, 2})
        MobileHead(7, "s2", a, c, "M-2", {l1, 0, 1, 4, 1})

        ClickImport()

        Assert.Equal(ml.getML("message062", "2"), LastMessage())
        ' A successful import empties both staging tables.
        Assert.Equal(0, Rows("SELECT * FROM mobil_bewegungen_kopf").Count)
        Assert.Equal(0, Rows("SELECT * FROM mobil_bewegungen").Count)

        ' This is A's account against B and C for both carriers, sorted by voucher and carrier.
        Dim konto = Rows(GetKontoSQL(a, b & "," & c, l1 & "," & l2, "", "", "") & " ORDER BY belegnr, lt_kurzbez")
        Assert.Equal(3, konto.Count)
        ' From A's side as tp1, tp1_lt 5 shows as Eingang 5; tp2_lt 3 with factor 2 shows as
        ' Ausgang 3 with Ausgang_multifaktor 2.
        Assert.Equal({"M-1", "L1", "B", "5", "0", "Text M-1", "bem M-1", "uf M-1", "handy"}, Vals(konto(0), "belegnr", "lt_kurzbez", "tp_kurzbez", "Eingang", "Ausgang", "text", "bemerkung", "userfield1", "create_user"))
        Assert.Equal({"M-1", "L2", "0", "3", "2"}, Vals(konto(1), "belegnr", "lt_kurzbez", "Eingang", "Ausgang", "Ausgang_multifaktor"))
        Assert.Equal({"M-2", "C", "4"}, Vals(konto(2), "belegnr", "tp_kurzbez", "Ausgang"))
        ' Both timestamps come back as the times MobileHead wrote.
        Assert.Equal(New Date(2024, 5, 2, 10, 30, 0), GetDateFromTimestamp(CLng(konto(0)("zeit"))))
        Assert.Equal(New Date(2024, 5, 2, 10, 31, 0), GetDateFromTimestamp(CLng(konto(0)("create_time"))))
    End Sub

    <Fact>
    Public Sub BadHeadsStayAndAreNamedInTheLog()
        TestEnv.NewSQLiteDB()
        Dim a As Integer = NewTP("A"), b As Integer = NewTP("B")
        Dim l1 As Integer = NewLT("L1"), lkilled As Integer = NewLT("LK")
        ' The carrier LK is marked killed, so a head that uses it must be refused.
        Exec("UPDATE ladungstraeger SET killed = 1 WHERE key = " & lkilled)
        Dim s As String = Guid.NewGuid.ToString("N")
        MobileHead(1, s, a, b, "ok", {l1, 2, 1, 0, 1})
        ' Partner key 999 does not exist.
        MobileHead(2, s, a, 999, "nopartner", {l1, 2, 1, 0, 1})
        MobileHead(3, s, a, b, "killedlt", {l1, 2, 1, 0, 1}, {lkilled, 1, 1, 0, 1})
        ' Here tp1 and tp2 are the same partner.
        MobileHead(4, s, a, a, "self", {l1, 2, 1, 0, 1})
        ' Both quantities are zero.
        MobileHead(5, s, a, b, "empty", {l1, 0, 1, 0, 1})

        ' A queued Yes answers the question the import asks.
        Answers.Enqueue(DialogResult.Yes)
        ClickImport()

        Assert.Equal(ml.getML("message063", "1"), LastMessage())
        ' Only the valid head is imported; heads 2 to 5 stay with all their lines, 1+1+2+1 = 5.
        Assert.Equal({2, 3, 4, 5}, Rows("SELECT key FROM mobil_bewegungen_kopf ORDER BY key").Cast(Of DataRow).Select(Function(r) CInt(r("key"))).ToArray)
        Assert.Equal(5, Rows("SELECT * FROM mobil_bewegungen").Count)
        Assert.Equal(1, Rows("SELECT * FROM bewegungen_kopf").Count)

        ' WriteLog called with an empty text gives the path of the mobile log file.
        Dim log As String = File.ReadAllText(WriteLog(mdlMobile.MobilLogName, ""))
        ' Each refused head is logged as mobilelog003 with key, session and voucher, followed by
        ' the reason.
        Assert.Contains(ml.getML("mobilelog003", "2", s, "nopartner") & " " & ml.getML("mobilelog004", "999"), log)
        Assert.Contains(ml.getML("mobilelog003", "3", s, "killedlt") & " " & ml.getML("mobilelog005", lkilled), log)
        Assert.Contains(ml.getML("mobilelog003", "4", s, "self") & " " & ml.getML("mobilelog009"), log)
        Assert.Contains(ml.getML("mobilelog003", "5", s, "empty") & " " & ml.getML("mobilelog006"), log)
        ' The imported head is logged with the key of its new booking.
        Assert.Contains(ml.getML("mobilelog002", "1", s, "ok", Rows("SELECT key FROM bewegungen_kopf")(0)("key").ToString), log)
    End Sub

    <Fact>
    Public Sub DeviceGetsQRCodeWithItsParameters()
        TestEnv.NewSQLiteDB()
        ' The DBIP and DBPort system values become the ip and port in the device's QR code.
        Database.SystemSet("DBIP", "127.0.0.1")
        Database.SystemSet("DBPort", "9871")
        Assert.True(New clsBenutzer(0, "fahrer", "geheim1").Update())
        Dim payload As String = "", info As String = ""
        ' The handler decodes the shown QR image, keeps the info text and closes the window with
        ' its exit button.
        FormHandlers("frmBMP") = Sub(f)
                                     Dim bmp As frmBMP = CType(f, frmBMP)
                                     payload = New ZXing.BarcodeReader().Decode(CType(bmp.pic.Image, Bitmap)).Text
                                     info = bmp.lblinfo.Text
                                     bmp.btnexit.PerformClick()
                                 End Sub
        Dim dlg As frmEinstellungenDB = Palettenkonto_v3.My.MyProject.Forms.frmEinstellungenDB
        dlg.Show()
        dlg.tabSetup.SelectedTab = dlg._setupMobile
        Application.DoEvents()

        ' Without a user the device is refused, with one its QR code is shown and it is listed.
        dlg.btnaddmobile.PerformClick()
        Assert.Equal(ml.getML("message061"), LastMessage())
        Assert.Equal(0, Rows("SELECT * FROM mobil_connections").Count)
        dlg.cb_mobileuser.SelectedIndex = 0
        dlg.tb_mobiletag.Text = "Stapler 3"
        dlg.btnaddmobile.PerformClick()
        Dim token As String = Rows("SELECT token FROM mobil_connections")(0)("token").ToString
        ' The payload is decoded with CodeString and split into name=value pairs with unescaped
        ' values; the password inside is decoded with CodeString once more.
        Dim p As Dictionary(Of String, String) = CodeString(payload, False).Split("&"c).ToDictionary(Function(kv) kv.Split("="c)(0), Function(kv) Uri.UnescapeDataString(kv.Split("="c)(1)))
        Assert.Equal({"fahrer", "geheim1", "127.0.0.1", "9871", token, GetDateStringFromDate(DateSerial(9870, 12, 31)), "1"},
                     {p("benutzer"), CodeString(p("kennwort"), False), p("ip"), p("port"), p("token"), p("enddate"), p("demo")})
        Assert.Equal(ml.getML("BMPInfoMsg", "127.0.0.1:9871", "Stapler 3", "fahrer"), info)
        Assert.Equal(1, dlg.grdMobileUser.Rows.Count)
        Assert.Equal("Stapler 3", dlg.grdMobileUser.Rows(0).Cells("Tag").Value)

        ' A device not yet activated shows its QR code again; remove it; open the log.
        payload = ""
        dlg.grdMobileUser.CurrentCell = dlg.grdMobileUser.Rows(0).Cells("Tag")
        ' The private double-click handler is called through reflection for cell (0,0).
        GetType(frmEinstellungenDB).GetMethod("grdMobileUser_CellDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(dlg, {dlg.grdMobileUser, New DataGridViewCellEventArgs(0, 0)})
        ' The QR code shown again carries the same token.
        Assert.Equal(token, CodeString(payload, False).Split("&"c).First(Function(kv) kv.StartsWith("token=")).Substring(6))
        dlg.grdMobileUser.Rows(0).Selected = True
        dlg.btnremovemobile.PerformClick()
        Assert.Equal(0, Rows("SELECT * FROM mobil_connections").Count)
        Assert.Equal(0, dlg.grdMobileUser.Rows.Count)
        ' The open-log button must run without error.
        dlg.btnmobileopenlog.PerformClick()
        dlg.Close()
    End Sub

End Class

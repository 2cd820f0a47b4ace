''' <summary>
''' Partners, carriers and the account view of the main window (issue 11).
''' </summary>
Public Class PartnersTests

    ''' <summary>
    ''' Shows the main window and connects it to a new SQLite database, as the program does.
    ''' </summary>
    Private Shared Function OpenMain() As frmMain
        TestEnv.Init()
        ' a fresh tip window: the watcher answers each window object only once
        Palettenkonto_v3.My.MyProject.Forms.frmTip = Nothing
        FormHandlers("frmTip") = Sub(t) t.Close()
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        ' Shown (tip, autoconnect off) has to be over before the database is connected
        Dim shown As Boolean = False
        AddHandler f.Shown, Sub() shown = True
        f.Show()
        Dim t0 As Date = Now
        Do Until shown OrElse Now > t0.AddSeconds(20)
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        TestEnv.NewSQLiteDB()
        f.SetDbStatus(True)
        Application.DoEvents()
        Return f
    End Function

    Private Shared Sub NewTP(f As frmMain, kurzbez As String, bez1 As String)
        FormHandlers("frmTauschpartner") = Sub(x)
                                                Dim t As frmTauschpartner = x
                                                t.tbkurzbez.Text = kurzbez
                                                t.tbbez1.Text = bez1
                                                t.btnok.PerformClick()
                                            End Sub
        f.btnTauschpartnerNew.PerformClick()
    End Sub

    Private Shared Function KeyOf(table As String, kurzbez As String) As Integer
        Return CInt(Database.DBSpecial.GetDataset("SELECT key FROM " & table & " WHERE kurzbez = '" & kurzbez & "'", False).Tables("table").Rows(0)(0))
    End Function

    Private Shared Function Scalar(sql As String) As Object
        Return Database.DBSpecial.GetDataset(sql, False).Tables("table").Rows(0)(0)
    End Function

    <Fact>
    Public Sub PartnerNewEditGroupsStandardDelete()
        Dim f As frmMain = OpenMain()
        Try
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('tp', 'Kunden')")
            ' name 1 missing: message065, then filled in
            Dim refused As String = ""
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Dim t As frmTauschpartner = x
                                                    t.tbkurzbez.Text = "P1"
                                                    Answers.Enqueue(DialogResult.OK)
                                                    t.btnok.PerformClick()
                                                    refused = LastMessage()
                                                    t.tbbez1.Text = "Partner Eins"
                                                    t.btnok.PerformClick()
                                                End Sub
            f.btnTauschpartnerNew.PerformClick()
            Assert.Equal(ml.getML("message065"), refused)
            Assert.Equal(1, f.grdTauschpartner.Rows.Count)
            Dim p1 As Integer = KeyOf("tauschpartner", "P1")

            ' edit: new name, standard partner, group
            FormHandlers("frmGruppen") = Sub(x)
                                              Dim g As frmGruppen = x
                                              g.lsbGroupOut.SelectedIndex = 0
                                              g.btngroupin.PerformClick()
                                              g.btnok.PerformClick()
                                          End Sub
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Dim t As frmTauschpartner = x
                                                    t.tbbez1.Text = "Partner Neu"
                                                    t.cb_standardpartner.Checked = True
                                                    t.btngrouptp.PerformClick()
                                                    t.btnok.PerformClick()
                                                End Sub
            f.btnTauschpartnerEdit.PerformClick()
            Assert.Equal("Partner Neu", Scalar("SELECT bez1 FROM tauschpartner WHERE key = " & p1))
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM tauschpartner WHERE key = " & p1)))
            Assert.Equal(p1, Database.standardmainkey)
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM grouprelations WHERE type = 'tp' AND type_key = " & p1)))
            f.btnmakestandardmain.PerformClick()
            Assert.Equal(p1, Database.mainkey)

            ' delete: to the trash, no longer listed, no longer standard or main account
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    Answers.Enqueue(DialogResult.Yes)
                                                    CType(x, frmTauschpartner).btnkill.PerformClick()
                                                End Sub
            f.btnTauschpartnerEdit.PerformClick()
            Assert.Equal(1L, CLng(Scalar("SELECT killed FROM tauschpartner WHERE key = " & p1)))
            Assert.Equal(0, f.grdTauschpartner.Rows.Count)
            Assert.Equal(0, Database.standardmainkey)
            Assert.Equal(0, Database.mainkey)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SixthPartnerRefusedUnlicensed()
        Dim f As frmMain = OpenMain()
        Try
            For i As Integer = 1 To 5
                NewTP(f, "P" & i, "Partner " & i)
            Next
            Assert.Equal(5, f.grdTauschpartner.Rows.Count)
            Dim shown As Boolean = False
            FormHandlers("frmTauschpartner") = Sub(x)
                                                    shown = True
                                                    x.Close()
                                                End Sub
            f.btnTauschpartnerNew.PerformClick()
            Assert.False(shown)
            Assert.Equal(ml.getML("message026", 5), LastMessage)
            Assert.Equal(5L, CLng(Scalar("SELECT COUNT(*) FROM tauschpartner")))
        Finally
            f.Close()
        End Try
    End Sub

    Private Shared Sub NewLT(f As frmMain, kurzbez As String, bez1 As String)
        FormHandlers("frmLadungstraeger") = Sub(x)
                                                 Dim t As frmLadungstraeger = x
                                                 t.tbkurzbez.Text = kurzbez
                                                 t.tbbez1.Text = bez1
                                                 t.btnok.PerformClick()
                                             End Sub
        f.btnLadungstraegerNew.PerformClick()
    End Sub

    Private Shared Function RowOf(grd As DataGridView, key As Integer) As DataGridViewRow
        Return grd.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("key").Value) = key)
    End Function

    Private Shared Sub Book(tp1 As Integer, tp2 As Integer, lt As Integer, zeit As Date, tp1_lt As Integer, tp2_lt As Integer)
        Dim b As New clsBuchung(tp1, tp2, zeit)
        b.AddBewegung(0, lt, tp1_lt, 1, tp2_lt, 1, "")
        Assert.True(b.UpdateComplete())
    End Sub

    ''' <summary>
    ''' Answers the file dialog (Mono's own window) with the given file.
    ''' </summary>
    Private Shared Sub PickFile(d As Form, file As String)
        Const flags As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
        Dim owner As Object = GetType(CommonDialog).GetNestedType("DialogForm", flags).GetField("owner", flags).GetValue(d)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = file
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(owner), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub CarrierNewEditPictureGroupsDelete()
        Dim f As frmMain = OpenMain()
        Try
            Database.DBSpecial.ExecuteNonQuery("INSERT INTO groups (type, name) VALUES ('lt', 'Paletten')")
            Dim refused As String = ""
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.tbkurzbez.Text = "EPAL"
                                                     Answers.Enqueue(DialogResult.OK)
                                                     t.btnok.PerformClick()
                                                     refused = LastMessage()
                                                     t.tbbez1.Text = "Europalette"
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerNew.PerformClick()
            Assert.Equal(ml.getML("message065"), refused)
            Assert.Equal(1, f.grdLadungstraeger.Rows.Count)
            Dim l As Integer = KeyOf("ladungstraeger", "EPAL")

            ' edit: name, picture (500x300 shrinks to 250x150), group
            Dim png As String = Path.Combine(Path.GetTempPath, "pkt3test_" & Guid.NewGuid.ToString("N") & ".png")
            Using bmp As New Bitmap(500, 300)
                bmp.Save(png, Imaging.ImageFormat.Png)
            End Using
            FormHandlers("DialogForm") = Sub(d) PickFile(d, png)
            FormHandlers("frmGruppen") = Sub(x)
                                              Dim g As frmGruppen = x
                                              g.lsbGroupOut.SelectedIndex = 0
                                              g.btngroupin.PerformClick()
                                              g.btnok.PerformClick()
                                          End Sub
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.tbbez2.Text = "1200x800"
                                                     t.btnaddltimage.PerformClick()
                                                     t.btngrouplt.PerformClick()
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            Assert.Equal("1200x800", Scalar("SELECT bez2 FROM ladungstraeger WHERE key = " & l))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM grouprelations WHERE type = 'lt' AND type_key = " & l)))
            Using img As Image = New ImageConverter().ConvertFrom(Convert.FromBase64String(Scalar("SELECT image FROM ladungstraeger WHERE key = " & l)))
                Assert.Equal(New Size(250, 150), img.Size)
            End Using

            ' the picture shows when hovering over the carrier
            Dim onEnter As Reflection.MethodInfo = GetType(DataGridView).GetMethod("OnCellMouseEnter", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
            onEnter.Invoke(f.grdLadungstraeger, {New DataGridViewCellEventArgs(1, 0)})
            Assert.Equal(New Size(250, 150), CType(f.Controls("ltpic"), PictureBox).Image.Size)
            f.Controls("ltpic").Dispose()

            ' picture removed
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Dim t As frmLadungstraeger = x
                                                     t.btnremoveltimage.PerformClick()
                                                     t.btnok.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            Assert.Equal("", Scalar("SELECT image FROM ladungstraeger WHERE key = " & l))
            Assert.Equal(0L, CLng(Scalar("SELECT lock FROM ladungstraeger WHERE key = " & l)))

            ' delete: to the trash
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     Answers.Enqueue(DialogResult.Yes)
                                                     CType(x, frmLadungstraeger).btnkill.PerformClick()
                                                 End Sub
            f.btnLadungstraegerEdit.PerformClick()
            Assert.Equal(1L, CLng(Scalar("SELECT killed FROM ladungstraeger WHERE key = " & l)))
            Assert.Equal(0, f.grdLadungstraeger.Rows.Count)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ThirdCarrierRefusedUnlicensed()
        Dim f As frmMain = OpenMain()
        Try
            NewLT(f, "L1", "Carrier 1")
            NewLT(f, "L2", "Carrier 2")
            Dim shown As Boolean = False
            FormHandlers("frmLadungstraeger") = Sub(x)
                                                     shown = True
                                                     x.Close()
                                                 End Sub
            f.btnLadungstraegerNew.PerformClick()
            Assert.False(shown)
            Assert.Equal(ml.getML("message027", 2), LastMessage)
            Assert.Equal(2L, CLng(Scalar("SELECT COUNT(*) FROM ladungstraeger")))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AccountViewSums()
        Dim f As frmMain = OpenMain()
        Try
            NewTP(f, "A", "Partner A")
            NewTP(f, "B", "Partner B")
            NewLT(f, "EPAL", "Europalette")
            Dim a As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM tauschpartner WHERE kurzbez = 'A'", False).Tables("table").Rows(0)(0))
            Dim b As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM tauschpartner WHERE kurzbez = 'B'", False).Tables("table").Rows(0)(0))
            Dim l As Integer = CInt(Database.DBSpecial.GetDataset("SELECT key FROM ladungstraeger", False).Tables("table").Rows(0)(0))
            Book(a, b, l, #1/10/2020 10:00#, 10, 0)
            Book(a, b, l, #6/15/2020 10:00#, 5, 2)
            Book(b, a, l, #1/10/2021 10:00#, 0, 4)
            f.dtpabdatum.Value = #3/1/2020#
            f.dtpbisdatum.Value = #12/31/2020#
            f.cb_abdatum.Checked = True
            f.cb_bisdatum.Checked = True
            f.grdTauschpartner.CurrentCell = RowOf(f.grdTauschpartner, a).Cells("kurzbez")
            f.btnmakemain.PerformClick()
            Assert.Equal(a, Database.mainkey)
            f.grdTauschpartner.ClearSelection()
            RowOf(f.grdTauschpartner, b).Selected = True
            Application.DoEvents()
            Assert.Equal(1, f.grdKonto.Rows.Count)
            Dim sum As DataGridViewRow = f.grdKontoSumme.Rows(0)
            Assert.Equal(15L, CLng(sum.Cells("Eingang").Value))
            Assert.Equal(2L, CLng(sum.Cells("Ausgang").Value))
            Assert.Equal(10L, CLng(f.grdKontosummebefore.Rows(0).Cells("Eingang").Value))
            Assert.Equal(5L, CLng(f.grdKontosummebetween.Rows(0).Cells("Eingang").Value))
        Finally
            f.Close()
        End Try
    End Sub

End Class

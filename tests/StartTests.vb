''' <summary>
''' Shows the default main window with the tip window closed by a handler, and lets its load run
''' through DoEvents. It then checks the title, a menu text taken from the language file instead of
''' its key, and that the filter controls were widened.
''' </summary>
Public Class StartTests
    <Fact>
    Public Sub MainWindowLoadsItsTextsFromLanguageFile()
        TestEnv.Init()
        FormHandlers("frmTip") = Sub(tip) tip.Close()
        Dim f As frmMain = Palettenkonto_v3.My.MyProject.Forms.frmMain
        f.Show()
        Application.DoEvents()
        Assert.StartsWith("Das Palettenkonto 3.0.6", f.Text)
        Assert.Equal(ml.getML("mnudatabase"), f.MnudatabaseToolStripMenuItem.Text)
        Assert.NotEqual("mnudatabase", f.MnudatabaseToolStripMenuItem.Text)
        ' the search fields, group boxes and main-account button follow their panels' widths
        Assert.All(New Control() {f.tbFilterTP, f.cb_groupTP, f.btnmakemain, f.tbFilterLT, f.cb_groupLT}, Sub(c) Assert.True(c.Width > 100, c.Name))
        f.Close()
    End Sub
End Class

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
        f.Close()
    End Sub
End Class

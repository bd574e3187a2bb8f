<Collection("Windows")>
Public Class UndoRepairTests

    Public Sub New()
        FakeWindows.AnswerMessageBoxes(DialogResult.OK)
        FakeWindows.PlantBrowsers()
        oscheck.main()
        FakeWindows.Forms.Form1.Show()
    End Sub

    <Fact>
    Public Sub Undo_Google_Chrome_repair_brings_back_its_Preferences()
        Chrome.main()
        Assert.False(File.Exists(FakeWindows.ChromePreferences))

        FakeWindows.Forms.Form1.UndoGoogleChromeRepairToolStripMenuItem1.PerformClick()

        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(FakeWindows.ChromePreferences))
    End Sub

    <Fact>
    Public Sub Undo_Mozilla_Firefox_repair_brings_back_its_prefs()
        Firefox.main()
        Assert.False(File.Exists(FakeWindows.FirefoxPrefs))

        FakeWindows.Forms.Form1.UndoMozillaFirefoxRepairToolStripMenuItem1.PerformClick()

        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(FakeWindows.FirefoxPrefs))
    End Sub
End Class

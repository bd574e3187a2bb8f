''' <summary>
''' Runs each browser repair directly, then its Undo item on Form1, checking that the settings come
''' back and that Label1 reports the outcome. The constructor answers boxes with OK, plants both
''' browsers and shows Form1, and runs oscheck.main so OS_Version is set; while it is 0 the
''' version-dependent folders are skipped. Undo_with_a_locked_file makes the profile file immutable,
''' so the undo's write must fail.
''' </summary>
<Collection("Windows")>
Public Class UndoRepairTests

    Public Sub New()
        FakeWindows.AnswerMessageBoxes(DialogResult.OK)
        FakeWindows.PlantBrowsers()
        oscheck.main()
        FakeWindows.Forms.Form1.Show()
    End Sub

    ''' <summary>
    ''' Undoes with the profile file locked, as by a browser that holds it: the file stays as it is,
    ''' and the undo says that it failed.
    ''' </summary>
    Private Sub Undo_with_a_locked_file(ByVal locked As String, ByVal undo As ToolStripMenuItem)
        ' The changed text makes any restore that does get through visible in the assertion below.
        File.WriteAllText(locked, "homepage: changed")
        Process.Start("chattr", "+i """ & locked & """").WaitForExit()
        Try
            undo.PerformClick()
        Finally
            ' The flag is cleared in Finally, so later tests and cleanup can still write the file.
            Process.Start("chattr", "-i """ & locked & """").WaitForExit()
        End Try
        Assert.Equal("homepage: changed", File.ReadAllText(locked))
        Assert.StartsWith("Undo Failed", FakeWindows.Forms.Form1.Label1.Text)
    End Sub

    <Fact>
    Public Sub Undo_Google_Chrome_repair_brings_back_its_Preferences()
        Chrome.main()
        Assert.False(File.Exists(FakeWindows.ChromePreferences))

        FakeWindows.Forms.Form1.UndoGoogleChromeRepairToolStripMenuItem1.PerformClick()

        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(FakeWindows.ChromePreferences))
        ' The two labels differ by a trailing period, and each is compared exactly.
        Assert.Equal("Undo Done", FakeWindows.Forms.Form1.Label1.Text)
        Undo_with_a_locked_file(FakeWindows.ChromePreferences, FakeWindows.Forms.Form1.UndoGoogleChromeRepairToolStripMenuItem1)
    End Sub

    <Fact>
    Public Sub Undo_Mozilla_Firefox_repair_brings_back_the_prefs_of_each_profile()
        ' A second profile with its own text shows that each profile is restored from its own
        ' copy, not from one shared copy.
        Dim second_profile As String = FakeWindows.Plant(FakeWindows.Under("Users/user/AppData/Roaming/Mozilla/Firefox/Profiles/efgh.work/prefs.js"), "homepage: work")
        Firefox.main()
        Assert.False(File.Exists(FakeWindows.FirefoxPrefs))
        Assert.False(File.Exists(second_profile))

        FakeWindows.Forms.Form1.UndoMozillaFirefoxRepairToolStripMenuItem1.PerformClick()

        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(FakeWindows.FirefoxPrefs))
        Assert.Equal("homepage: work", File.ReadAllText(second_profile))
        Assert.Equal("Undo Done.", FakeWindows.Forms.Form1.Label1.Text)
        ' Repairing again recreates the backups, and the final check shows that the other profile
        ' is still restored when one profile's file is locked.
        Firefox.main()
        Undo_with_a_locked_file(FakeWindows.FirefoxPrefs, FakeWindows.Forms.Form1.UndoMozillaFirefoxRepairToolStripMenuItem1)
        Assert.Equal("homepage: work", File.ReadAllText(second_profile))
    End Sub
End Class

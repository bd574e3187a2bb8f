''' <summary>
''' Runs a scan and a repair end to end through Form1 and Form2, against the fake drive and the
''' registry. Scan plants a file, a temporary installer, a registry key, two Run values, a search
''' scope and an uninstall entry, then clicks Scan and waits for Form2. The scan test checks that
''' each of the five checkbox lists holds its planted item exactly once and that the temp folder is
''' emptied, then checks the scan log's contents and its uploaded copy. The repair test unchecks the
''' folder, clicks Next, and checks what was removed, emptied, reset or quarantined, and the repair
''' log.
''' </summary>
<Collection("Windows")>
Public Class ScanAndRepairTests
    ''' <summary>
    ''' Written in lowercase because the lists and logs are compared with it character for
    ''' character.
    ''' </summary>
    Private Const RunKey As String = "HKEY_CURRENT_USER\software\microsoft\windows\currentversion\run"
    Private ReadOnly adwareFile As String = FakeWindows.Under("program files/Trovi/trovi.exe")
    Private ReadOnly adwareFolder As String = FakeWindows.Under("program files/Trovi")
    ''' <summary>
    ''' CreateSubKey opens each key, creating it if it is missing, so the values can be set and
    ''' later read back.
    ''' </summary>
    Private ReadOnly run As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Run")
    Private ReadOnly scope As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\SearchScopes\Scope1")

    ''' <summary>
    ''' Plants adware on the fake drive and in the registry, and scans with Form1's "Scan" button.
    ''' </summary>
    Private Function Scan() As Form2
        FakeWindows.Plant(adwareFile)
        FakeWindows.Plant(FakeWindows.Under("Users/user/AppData/Local/Temp/conduit_setup.exe"))
        Registry.CurrentUser.CreateSubKey("Software\Conduit").SetValue("Version", "1")
        run.SetValue("TroviUpdater", "C:\Windows\updater.exe")
        run.SetValue("SearchHelper", "C:\Program Files\Conduit\helper.exe")
        ' The empty name sets the key's default value.
        scope.SetValue("", "http://search.conduit.com/?q={searchTerms}")
        ' An ordinary uninstall entry, expected under Installed Programs in the scan log.
        Dim program As RegistryKey = Registry.LocalMachine.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Uninstall\Notepad2")
        program.SetValue("DisplayName", "Notepad2")
        program.SetValue("Publisher", "Florian")

        FakeWindows.AnswerMessageBoxes(DialogResult.OK)
        ' Setting the default instance to Nothing discards a previous test's Form2, so the wait
        ' below can only end on a fresh instance shown by this scan.
        FakeWindows.Forms.Form2 = Nothing
        FakeWindows.Forms.Form1.Show()
        FakeWindows.Forms.Form1.Scan.PerformClick()
        ' WaitFor pumps this thread's messages, which is where the forms' BackgroundWorker events
        ' are raised.
        FakeWindows.WaitFor(Function() FakeWindows.Forms.Form2.Visible)
        Return FakeWindows.Forms.Form2
    End Function

    <Fact>
    Public Sub Scan_lists_the_adware_once_and_logs_and_uploads_it()
        Scan()

        ' Each count must be exactly 1, so overlapping searches that add an item twice fail. The
        ' entries follow the shapes "key : term", "key :: name" and "key :: name ::: data", and
        ' the last needs StartsWith because its data is not fixed.
        Assert.Equal(1, Startup.checkbox_list_1.Where(Function(s) s = adwareFile).Count)
        Assert.Equal(1, Startup.checkbox_list_2.Where(Function(s) s = adwareFolder).Count)
        Assert.Equal(1, Startup.checkbox_list_3.Where(Function(s) s = "HKEY_CURRENT_USER\software\ : conduit").Count)
        Assert.Equal(1, Startup.checkbox_list_4.Where(Function(s) s = RunKey & " :: TroviUpdater").Count)
        Assert.Equal(1, Startup.checkbox_list_5.Where(Function(s) s.StartsWith(RunKey & " :: SearchHelper ::: ")).Count)
        ' The whole temp folder must be empty, not just free of the planted installer.
        Assert.Empty(Directory.GetFileSystemEntries(Environment.GetEnvironmentVariable("temp")))

        Dim log As String = FakeWindows.Newest(FakeWindows.Under("Program Files/Adware-Removal-Tool/scanlogs"), "Scan_Logs_*.txt")
        Dim text As String = File.ReadAllText(log)
        ' Any of the four names and either bit count is accepted, since the host decides them.
        Assert.Matches("OS: Windows (XP|vista|7|8) - (32|64) Bit", text)
        Assert.Contains("Found - File - " & adwareFile, text)
        Assert.Contains("Found - Registry-Value - " & RunKey & " :: TroviUpdater", text)
        Assert.Contains("Start-Up", text)
        Assert.Contains("uRun - TroviUpdater - C:\Windows\updater.exe", text)
        Assert.Contains("Installed Programs", text)
        Assert.Contains(" - Notepad2 - Florian - ", text)
        ' The upload must keep the log's file name and its exact text.
        Assert.Equal(text, File.ReadAllText(Path.Combine(FakeWindows.FtpFolder("scan_logs"), Path.GetFileName(log))))
    End Sub

    <Fact>
    Public Sub Repair_removes_what_stays_checked_and_resets_the_browsers()
        FakeWindows.PlantBrowsers()
        Dim hosts As String = FakeWindows.Plant(FakeWindows.Under("Windows/System32/drivers/etc/hosts"), "127.0.0.1 localhost")
        ' The start page that IE.main is expected to reset to about:blank.
        Registry.CurrentUser.CreateSubKey("Software\Microsoft\Internet Explorer\Main").SetValue("Start Page", "http://www.adware-site.example/")
        Dim results As Form2 = Scan()
        ' Take_checked_items passes on only checked items, so the folder must survive while the
        ' file inside it is deleted, and the log must not name the folder.
        results.CheckedListBox2.SetItemChecked(results.CheckedListBox2.Items.IndexOf(adwareFolder), False)
        ' The completion box shown by RunWorkerCompleted raises this count, which ends the wait.
        Dim answered As Integer = FakeWindows.MessageBoxesAnswered

        results.NextButton.PerformClick()
        FakeWindows.WaitFor(Function() FakeWindows.MessageBoxesAnswered > answered)

        Assert.False(File.Exists(adwareFile))
        Assert.True(Directory.Exists(adwareFolder))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Conduit"))
        Assert.Null(run.GetValue("TroviUpdater"))
        ' The second Run value and the scope default are emptied rather than deleted, unlike the
        ' first Run value.
        Assert.Equal("", run.GetValue("SearchHelper"))
        Assert.Equal("", scope.GetValue(""))
        Assert.Equal("about:blank", Registry.CurrentUser.OpenSubKey("Software\Microsoft\Internet Explorer\Main").GetValue("Start Page"))
        ' The hosts file is expected to be renamed with an .old suffix rather than deleted.
        Assert.False(File.Exists(hosts))
        Assert.True(File.Exists(hosts & ".old"))
        Dim quarantine As String = FakeWindows.Under("Program Files/Adware-Removal-Tool/Quarantine")
        ' The quarantine keeps each browser's original settings text under a folder per browser
        ' and profile, while the live file is renamed to .old.
        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(Path.Combine(quarantine, "Mozilla Firefox/abcd.default/prefs.js")))
        Assert.Equal(FakeWindows.BrowserSettings, File.ReadAllText(Path.Combine(quarantine, "Google Chrome/Default/Preferences")))
        Assert.False(File.Exists(FakeWindows.FirefoxPrefs))
        Assert.True(File.Exists(FakeWindows.FirefoxPrefs & ".old"))
        Assert.False(File.Exists(FakeWindows.ChromePreferences))
        Assert.True(File.Exists(FakeWindows.ChromePreferences & ".old"))

        Dim log As String = FakeWindows.Newest(FakeWindows.Under("Program Files/Adware-Removal-Tool/Reports"), "Repair_Logs_*.txt")
        Dim text As String = File.ReadAllText(log)
        Assert.Contains("Deleted - File - " & adwareFile, text)
        Assert.Contains("Deleted - RegistryValue - " & RunKey & ":TroviUpdater", text)
        Assert.DoesNotContain("Folder - " & adwareFolder, text)
        ' The repair log's upload must land in the fake server's reports folder under the same
        ' name.
        Assert.True(File.Exists(Path.Combine(FakeWindows.FtpFolder("reports"), Path.GetFileName(log))))
    End Sub
End Class

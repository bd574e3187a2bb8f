''' <summary>
''' Checks process ending and the shortcut search on the fake drive, using running copies of sleep
''' as processes and .lnk files written through the WScript.Shell class. Before each test the
''' constructor runs Update_Version.main and then Database.main, since Kill_All_Processes reads its
''' names from Update_Version.db_for_startup_name.
''' </summary>
<Collection("Windows")>
Public Class ProcessAndShortcutTests

    Public Sub New()
        Update_Version.main()
        Database.main()
    End Sub

    ''' <summary>
    ''' The copy's file name becomes its process name, which Kill_Process_If_Contains matches by
    ''' lowercase containment; the 600-second argument keeps it running until it is ended.
    ''' </summary>
    Private Shared Function Start_a_copy_of_sleep(ByVal name As String) As Process
        Dim copy As String = FakeWindows.Under(name)
        File.Copy("/bin/sleep", copy, True)
        Return Process.Start(copy, "600")
    End Function

    <Fact>
    Public Sub Kill_All_Processes_ends_the_adware_and_spares_the_rest()
        ' The uppercase name exercises the case-insensitive match; this copy is expected to end,
        ' while the second must still be running a second later.
        Dim adware As Process = Start_a_copy_of_sleep("TROVI-sleep")
        Dim other As Process = Start_a_copy_of_sleep("plain-sleep")
        ' The third copy is named after the file planted below; its name is also contained in the
        ' second copy's name.
        Dim running_file As Process = Start_a_copy_of_sleep("plain")
        Try
            Kill_Processes.Kill_All_Processes()
            Assert.True(adware.WaitForExit(10000))
            Assert.False(other.WaitForExit(1000))

            ' Deleting a file ends the process of that file, not every process whose name holds it.
            FakeWindows.Plant(FakeWindows.Under("Program Files/Trovi/plain.exe"))
            Functions.deletefile_with_Permission(FakeWindows.Drive & "\Program Files\Trovi\plain.exe")
            Assert.True(running_file.WaitForExit(10000))
            Assert.False(other.WaitForExit(1000))
        Finally
            ' Copies still alive are killed even after a failed assertion, so no 600-second
            ' process outlives the test.
            For Each started As Process In {adware, other, running_file}
                If Not started.HasExited Then started.Kill()
            Next
        End Try
    End Sub

    <Fact>
    Public Sub Shortcut_search_saves_infected_links_without_their_arguments()
        ' CreateObject finds the stub class by its ProgId, and late binding on Object calls its
        ' members.
        Dim shell As Object = CreateObject("WScript.Shell")
        Dim infected As String = FakeWindows.Under("Users/user/Desktop/Browser.lnk")
        Dim clean As String = FakeWindows.Under("Users/user/Desktop/Notes.lnk")
        Dim link As Object = shell.CreateShortcut(infected)
        link.TargetPath = "C:\Program Files\Browser\browser.exe"
        link.Arguments = "http://trovi.com"
        link.WorkingDirectory = "C:\Program Files\Browser"
        link.Save()
        link = shell.CreateShortcut(clean)
        link.TargetPath = "C:\Windows\notepad.exe"
        link.Arguments = "notes.txt"
        link.Save()
        ' The clean link's bytes are taken before the search, so the last assertion proves it was
        ' not rewritten at all.
        Dim cleanBytes As Byte() = File.ReadAllBytes(clean)

        Adware_Removal_Tool_v3._8.Shortcut.main()

        ' A new CreateShortcut reads the saved file back: only the arguments may be gone, with
        ' target and working directory kept.
        link = shell.CreateShortcut(infected)
        Assert.Equal("C:\Program Files\Browser\browser.exe", link.TargetPath)
        Assert.Equal("", link.Arguments)
        Assert.Equal("C:\Program Files\Browser", link.WorkingDirectory)
        Assert.Equal(cleanBytes, File.ReadAllBytes(clean))
    End Sub
End Class

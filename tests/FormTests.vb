''' <summary>
''' Drives Form1 and Form3 through their buttons on the test thread, with every message box answered
''' automatically. The first test checks that Cancel disposes Form1 once the user agrees while a
''' scan is marked as started, and always when it is not, and that Exit disposes it too. The second
''' checks that a removal request reaches the fake upload folder only when its text is not blank.
''' </summary>
<Collection("Windows")>
Public Class FormTests

    <Fact>
    Public Sub Cancel_asks_once_a_scan_has_started_and_Exit_closes()
        ' The first answer is No, so a click while scan_start_status is 1 must leave the form
        ' open; switching to Yes lets the same click dispose it.
        FakeWindows.AnswerMessageBoxes(DialogResult.No)
        Dim main As New Form1()
        main.Show()
        Assert.NotNull(main.PictureBox1.Image)
        Assert.NotNull(main.PictureBox8.Image)
        Startup.scan_start_status = 1
        main.Cancel.PerformClick()
        Assert.False(main.IsDisposed)
        FakeWindows.AnswerMessageBoxes(DialogResult.Yes)
        main.Cancel.PerformClick()
        Assert.True(main.IsDisposed)

        ' With the status back at 0, one click disposes a freshly shown form.
        Startup.scan_start_status = 0
        main = New Form1()
        main.Show()
        main.Cancel.PerformClick()
        Assert.True(main.IsDisposed)
        main = New Form1()
        main.Show()
        main.ExitToolStripMenuItem2.PerformClick()
        Assert.True(main.IsDisposed)
    End Sub

    <Fact>
    Public Sub Send_Removal_Request_uploads_the_text_and_sends_nothing_empty()
        ' OK answers both the blank-text warning and the thanks box.
        FakeWindows.AnswerMessageBoxes(DialogResult.OK)
        FakeWindows.Forms.Form1.Show()
        FakeWindows.Forms.Form1.SendRemovalRequestToolStripMenuItem.PerformClick()
        Dim request As Form3 = FakeWindows.Forms.Form3
        Dim sent As String = FakeWindows.FtpFolder("reports")
        Dim before As Integer = Directory.GetFiles(sent, "Removal_Request_*.txt").Length

        ' Blank text makes Send_Click warn and return before writing, so the count and the form
        ' stay as they were.
        request.Send.PerformClick()
        Assert.Equal(before, Directory.GetFiles(sent, "Removal_Request_*.txt").Length)
        Assert.False(request.IsDisposed)

        ' The GUID makes the text unique, so the final check can only match this run's upload.
        Dim text As String = "Trovi toolbar " & Guid.NewGuid().ToString() & ": it changes the home page"
        request.TextBox1.Text = text
        request.Send.PerformClick()
        Assert.True(request.IsDisposed)
        Assert.Contains(Directory.GetFiles(sent, "Removal_Request_*.txt"), Function(f) File.ReadAllText(f).Contains(text))
    End Sub
End Class

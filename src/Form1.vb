' Runs a scan in steps on a background worker and then hands the findings to form2 for repair.
' Scan_Click sets the shared Startup.scan_start_status flag, disables the Scan button and starts
' the worker, which calls each step module in a fixed order and reports a percentage and status
' text between steps. When the worker finishes, five shared result lists on Startup are copied
' into form2's five checked list boxes, counted, and written to the scan log. The report routines
' are then called, and form2 is shown. The same status flag later decides whether Cancel asks for
' confirmation.
Imports System.IO
Imports System.IO.File
Imports System.Diagnostics
Imports System.Object
Imports System.Security
Imports Microsoft.Win32
Imports Microsoft.Win32.Registry
Public Class Form1

    Private Sub Form1_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' This turns off the cross-thread check, which would otherwise throw
        ' InvalidOperationException under a debugger when a control is changed from a worker thread.
        Me.CheckForIllegalCrossThreadCalls = False

        ' Setting TopMost on and then off brings the window to the front without keeping it above
        ' other windows.
        Me.TopMost = True
        Me.TopMost = False

    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork

        ' ReportProgress throws unless WorkerReportsProgress is enabled on the worker. The
        ' percentages rise from 7 to 100, which fits a progress bar's default 0 to 100 range.
        BackgroundWorker1.ReportProgress(7, "Initializing")
        ' The steps run one after another on the worker thread. If any step throws, the later
        ' steps are skipped and RunWorkerCompleted receives the exception in e.Error.
        Update_Version.main()

        BackgroundWorker1.ReportProgress(15, "Checking Compatibility")
        oscheck.main()
        Startup.main()


        BackgroundWorker1.ReportProgress(20, "Checking for Programs")

        BackgroundWorker1.ReportProgress(28, "Searching in Internet Explorer")

        BackgroundWorker1.ReportProgress(36, "Searching in Mozilla Firefox")

        Functions.Delay(1)

        BackgroundWorker1.ReportProgress(44, "Searching in Google Chrome")
        Functions.Delay(1)
        BackgroundWorker1.ReportProgress(65, "Searching for link infection")
        Shortcut.main()

        BackgroundWorker1.ReportProgress(70, "Searching for files")
        FileSearch.main(BackgroundWorker1)

        BackgroundWorker1.ReportProgress(80, "Searching for folders")
        FolderSearch.main(BackgroundWorker1)

        BackgroundWorker1.ReportProgress(90, "Searching in registry")
        RegistrySearch.main(BackgroundWorker1)

        BackgroundWorker1.ReportProgress(100, "Scan Finished Successfully ")

    End Sub


    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ' ProgressChanged is raised on the UI thread, so the bar and label can be set directly.
        ' UserState carries the status text that was passed to ReportProgress.
        ProgressBar1.Value = e.ProgressPercentage
        Label1.Text = e.UserState
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' A scan step that threw leaves the results unfinished, so none are shown.
        If e.Error IsNot Nothing Then
            MsgBox("The scan has failed: " & e.Error.Message, MsgBoxStyle.SystemModal)
            ' Scan is re-enabled on failure too, so another scan can be started.
            Scan.Enabled = True
            Exit Sub
        End If

        ' The shared lists are read only after the worker has ended, so no step is still writing
        ' to them. Each entry is added already checked, counted once, and logged with a prefix
        ' that names its kind.
        For Each item As String In Startup.checkbox_list_1
            form2.CheckedListBox1.Items.Add(item, True)
            Functions.Scan_Counter()
            Generate_Report_for_scan_logs.Scan_logs_list_of_string.Add("Found - File - " & item)
        Next

        For Each item As String In Startup.checkbox_list_2
            form2.CheckedListBox2.Items.Add(item, True)
            Functions.Scan_Counter()
            Generate_Report_for_scan_logs.Scan_logs_list_of_string.Add("Found - Folder - " & item)
        Next

        For Each item As String In Startup.checkbox_list_3
            form2.CheckedListBox3.Items.Add(item, True)
            Functions.Scan_Counter()
            Generate_Report_for_scan_logs.Scan_logs_list_of_string.Add("Found - RegistryKey - " & item)
        Next

        For Each item As String In Startup.checkbox_list_4
            form2.CheckedListBox4.Items.Add(item, True)
            Functions.Scan_Counter()
            Generate_Report_for_scan_logs.Scan_logs_list_of_string.Add("Found - Registry-Value - " & item)
        Next

        For Each item As String In Startup.checkbox_list_5
            form2.CheckedListBox5.Items.Add(item, True)
            Functions.Scan_Counter()
            Generate_Report_for_scan_logs.Scan_logs_list_of_string.Add("Found - Registry-Value-Data - " & item)
        Next

        ' Any exception from building or sending the report is swallowed, so the completion
        ' message and form2 still appear.
        Try
            Generate_Report_for_scan_logs.main()
            Update_Version.Upload_report_for_scan_logs()
        Catch ex As Exception

        End Try

        Me.TopMost = True
        Me.TopMost = False
        ' The form is brought to the front and activated before the system-modal message box is
        ' shown.
        Me.Activate()


        MsgBox("The scan has been Finished Successfully. Click on 'OK' to get results then click on 'NEXT' to start 'Repair Process'", MsgBoxStyle.SystemModal)

        form2.Activate()

        ' The button stays disabled while the worker runs, because calling RunWorkerAsync on a
        ' busy worker throws InvalidOperationException.
        Scan.Enabled = True

        form2.Show()

    End Sub


    Private Sub Cancel_Click(sender As Object, e As EventArgs) Handles Cancel.Click
        ' The flag is set to 1 by Scan_Click and is never reset in this form. Once a scan has
        ' started, closing needs a Yes answer, and answering No leaves the form open.
        If Startup.scan_start_status = 1 Then
            Dim result As MsgBoxResult = MsgBox("You are closing this 'Adware Removal Tool' without repair. Are you sure you want to close it?", MsgBoxStyle.YesNo)
            If result = MsgBoxResult.Yes Then
                Me.Close()
            End If
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Scan_Click(sender As Object, e As EventArgs) Handles Scan.Click
        Startup.scan_start_status = 1
        Scan.Enabled = False
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub PictureBox8_Click(sender As Object, e As EventArgs) Handles PictureBox8.Click
        ' Process.Start with a web address opens it in the system's default browser.
        Process.Start("http://galderix.com/donate")
    End Sub

    Private Sub Feedback_Click(sender As Object, e As EventArgs) Handles Feedback.Click
        Process.Start("http://galderix.com/feedback")
    End Sub

    Private Sub Donateus_Click(sender As Object, e As EventArgs) Handles Donateus.Click
        Process.Start("http://galderix.com/donate")
    End Sub

    Private Sub SendRemovalRequestToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendRemovalRequestToolStripMenuItem.Click
        Form3.Show()

    End Sub

    Private Sub UndoMozillaFirefoxRepairToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UndoMozillaFirefoxRepairToolStripMenuItem1.Click
        ' The restore routine runs on the UI thread, so the form does not respond until it
        ' returns.
        Firefox.firefoxrestore()
    End Sub

    Private Sub UndoGoogleChromeRepairToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles UndoGoogleChromeRepairToolStripMenuItem1.Click
        Chrome.Googlechromerestore()


    End Sub

    Private Sub ExitToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem2.Click
        Me.Close()
    End Sub


    Private Sub Label8_Click(sender As Object, e As EventArgs) Handles Label8.Click

    End Sub

    Private Sub AboutUsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutUsToolStripMenuItem.Click
        Process.Start("http://galderix.com")
    End Sub
End Class

Public Class Form2

    Private Sub NextButton_Click(sender As Object, e As EventArgs) Handles NextButton.Click

        ' Only the items the user keeps checked are handed to the repair.
        Take_checked_items(CheckedListBox1, Startup.final_checkboxlist1)
        Take_checked_items(CheckedListBox2, Startup.final_checkboxlist2)
        Take_checked_items(CheckedListBox3, Startup.final_checkboxlist3)
        Take_checked_items(CheckedListBox4, Startup.final_checkboxlist4)
        Take_checked_items(CheckedListBox5, Startup.final_checkboxlist5)

        ' The button stays disabled, as RunWorkerAsync on a busy worker throws.
        NextButton.Enabled = False
        BackgroundWorker1.RunWorkerAsync()

    End Sub

    Private Sub Take_checked_items(ByVal box As CheckedListBox, ByVal final_list As List(Of String))
        final_list.Clear()
        For Each item As Object In box.CheckedItems
            final_list.Add(item.ToString)
        Next
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Clean.main(BackgroundWorker1)
    End Sub

    Private Sub BackgroundWorker1_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker1.ProgressChanged
        ProgressBar1.Value = e.ProgressPercentage
        Label1.Text = e.UserState
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted

        ' As with the scan log, a failure while writing or uploading the report is swallowed.
        Try
            Generate_Report_for_repair_logs.main()
            Update_Version.Upload_report()
        Catch ex As Exception

        End Try

        If e.Error IsNot Nothing Then
            MsgBox("The repair has failed: " & e.Error.Message, MsgBoxStyle.SystemModal)
        Else
            MsgBox("The repair has been Finished Successfully.", MsgBoxStyle.SystemModal)
        End If

    End Sub
End Class

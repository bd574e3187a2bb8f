Public Class Form3

    Private Sub Send_Click(sender As Object, e As EventArgs) Handles Send.Click
        If TextBox1.Text.Trim = "" Then
            MsgBox("Please write the name of the adware and what it does.")
            Exit Sub
        End If

        ' The request goes out as the newest file of the reports folder, which Upload_report sends.
        Functions.make_dir_if_not_exist(Startup.Report_Directory_Path)
        Functions.Write_text_to_a_file(TextBox1.Text, Startup.Report_Directory_Path + "\Removal_Request_" + DateTime.Now.ToString("yyyy_MM_dd_HH_mm_ss") + ".txt")
        Update_Version.Upload_report()

        MsgBox("Thank you. Your removal request has been sent.")
        Me.Close()
    End Sub
End Class

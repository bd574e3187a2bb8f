' Writes a repair log report to a text file in the reports folder under the home directory. It
' builds a timestamped file name and maps the numeric OS_Version to a display name. It then writes
' a header with the program version, time, OS and bitness, account name and a count line, followed
' by each entry of Deleted_objects_in_ART1, or a "No results found" note when that list is empty.
' Every line is written by its own Write_text_to_a_file call with the same full path, so main sets
' Repair_logs_file_fullname before the first write.
Imports Adware_Removal_Tool_v3._8.Functions
Imports Adware_Removal_Tool_v3._8.oscheck
Imports Adware_Removal_Tool_v3._8.Startup
Imports Adware_Removal_Tool_v3._8.Update_Version

Module Generate_Report_for_repair_logs
    Public Report_file_name As String
    ''' <summary>
    ''' Built from Startup.Home_Directory when the module's fields are initialized; the trailing
    ''' backslash lets main append the file name directly.
    ''' </summary>
    Public Report_file_path As String = Startup.Home_Directory + "\reports\"
    Public Repair_logs_file_fullname As String

    Public list1 As List(Of String) = New List(Of String)
    Private os_name As String = Nothing
    Public Sub main()
        '// Set File Name
        Report_file_name = "Repair_Logs_" + date_n_time + ".txt"

        '// Set File Locations to Save / Rename
        Repair_logs_file_fullname = Report_file_path + Report_file_name

        '// Get OS Type
        If OS_Version = 1 Then
            ' OS_Version values 1 to 4 map to XP, Vista, 7 and 8 in that order.
            os_name = "Windows XP"
        ElseIf OS_Version = 2 Then
            os_name = "Windows vista"
        ElseIf OS_Version = 3 Then
            os_name = "Windows 7"
        ElseIf OS_Version = 4 Then
            os_name = "Windows 8"
        End If

        '// Start
        Write_text_to_a_file("* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * ", Repair_logs_file_fullname)
        Write_text_to_a_file("", Repair_logs_file_fullname)

        '// Display Program Name and Version
        Write_text_to_a_file("Adware Removal Tool " & ART_Version, Repair_logs_file_fullname)

        '// Display Time
        Write_text_to_a_file("Time: " & date_n_time, Repair_logs_file_fullname)

        '// Display OS Name
        Write_text_to_a_file("OS: " & os_name.ToString & " - " & bits.ToString & " Bit", Repair_logs_file_fullname)

        Write_text_to_a_file("Account Name: " & Environment.UserName, Repair_logs_file_fullname)

        ' Compact count line in which U, L and S are each followed by DBU_count, DBL_count and
        ' Scan_results_count; for example, counts of 5, 2 and 0 give "U5L2S0".
        Write_text_to_a_file("U" & DBU_count.ToString & "L" & DBL_count.ToString & "S" & Scan_results_count.ToString, Repair_logs_file_fullname)
        Write_text_to_a_file("", Repair_logs_file_fullname)

        Write_text_to_a_file("\\\\\\\\\\\\\\\\\\\\\\\ Repair Logs \\\\\\\\\\\\\\\\\\\\\\", Repair_logs_file_fullname)

        'Display results
        Write_text_to_a_file("", Repair_logs_file_fullname)
        ' With an empty list the entry loop is skipped through GoTo Finished, so the report ends
        ' with the note.
        If Deleted_objects_in_ART1.Count = 0 Then
            Write_text_to_a_file("", Repair_logs_file_fullname)
            Write_text_to_a_file("No results found", Repair_logs_file_fullname)
            GoTo Finished
        End If
        For Each item As String In Deleted_objects_in_ART1
            'Display results
            Write_text_to_a_file(item, Repair_logs_file_fullname)
        Next
        '// Finished 
Finished:

    End Sub


    Public Sub Greport()

    End Sub

End Module

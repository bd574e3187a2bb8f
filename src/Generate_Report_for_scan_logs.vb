' Writes a scan log report to a timestamped text file in the scanlogs folder under the home
' directory. It uses the repair log's header layout plus the full OS name and the
' Environment.OSVersion string. Result lines are read from the public list
' Scan_logs_list_of_string, and a "No results found" note is written instead when
' Scan_results_count is 0. After the finished marker, Get_System_Info.main writes start-up
' entries, installed programs and action logs to the same file through Scan_logs_file_fullname, so
' that field must be set first. The list is cleared at the end so the next scan starts empty.
Imports Adware_Removal_Tool_v3._8.Functions
Imports Adware_Removal_Tool_v3._8.oscheck
Imports Adware_Removal_Tool_v3._8.Startup
Imports Adware_Removal_Tool_v3._8.Update_Version

Module Generate_Report_for_scan_logs
    Public Scan_logs_file_name As String
    Public Scan_logs_file_path As String = Startup.Home_Directory + "\scanlogs\"
    Public Scan_logs_file_fullname As String

    ''' <summary>
    ''' Nothing in this module adds to the list; main only reads it and clears it at the end.
    ''' </summary>
    Public Scan_logs_list_of_string As List(Of String) = New List(Of String)
    Private os_name As String = Nothing
    Public Sub main()
        '// Set File Name
        Scan_logs_file_name = "Scan_Logs_" + date_n_time + ".txt"

        '// Set File Locations to Save / Rename
        Scan_logs_file_fullname = Scan_logs_file_path + Scan_logs_file_name

        '// Get OS Type
        If OS_Version = 1 Then
            os_name = "Windows XP"
        ElseIf OS_Version = 2 Then
            os_name = "Windows vista"
        ElseIf OS_Version = 3 Then
            os_name = "Windows 7"
        ElseIf OS_Version = 4 Then
            os_name = "Windows 8"
        End If

        '// Start

        Write_text_to_a_file("* * * * * * * * * * * * * * * * * * * * * * * * * * * * * * ", Scan_logs_file_fullname)
        Write_text_to_a_file("", Scan_logs_file_fullname)

        '// Display Program Name and Version
        Write_text_to_a_file("Adware Removal Tool " & ART_Version, Scan_logs_file_fullname)

        '// Display Time
        Write_text_to_a_file("Time: " & date_n_time, Scan_logs_file_fullname)

        '// Display OS Name
        Write_text_to_a_file("OS: " & os_name.ToString & " - " & bits.ToString & " Bit", Scan_logs_file_fullname)
        Write_text_to_a_file("OS FulName:  " & My.Computer.Info.OSFullName.ToString & " - " & bits.ToString & " Bit", Scan_logs_file_fullname)
        Write_text_to_a_file("OS System: " & Environment.OSVersion.ToString & " - " & bits.ToString & " Bit", Scan_logs_file_fullname)

        Write_text_to_a_file("Account Name: " & Environment.UserName, Scan_logs_file_fullname)
        Write_text_to_a_file("U" & DBU_count.ToString & "L" & DBL_count.ToString & "S" & Scan_results_count.ToString, Scan_logs_file_fullname)

        Write_text_to_a_file("", Scan_logs_file_fullname)
        Write_text_to_a_file("\\\\\\\\\\\\\\\\\\\\\\\ Scan Logs \\\\\\\\\\\\\\\\\\\\\\", Scan_logs_file_fullname)

        'Display results
        Write_text_to_a_file("", Scan_logs_file_fullname)
        ' The branch depends on Scan_results_count rather than on the list size. A count of 0
        ' writes the note even if the list holds lines, and a count of 3 with an empty list writes
        ' no result lines.
        If Scan_results_count = 0 Then
            Write_text_to_a_file("", Scan_logs_file_fullname)
            Write_text_to_a_file("No results found", Scan_logs_file_fullname)
        Else
            For Each this_item In Scan_logs_list_of_string
                'Display results
                Write_text_to_a_file(this_item, Scan_logs_file_fullname)
            Next
        End If

        ' Get_System_Info.main runs after the finished marker and writes to
        ' Scan_logs_file_fullname, so its sections appear below the marker in the same file.
        Write_text_to_a_file("", Scan_logs_file_fullname)
        '// Finished 
        Write_text_to_a_file("// Finished", Scan_logs_file_fullname)
        '// Get System Info
        Get_System_Info.main()

        ' Clearing happens only after the system info is written, which leaves the list empty for
        ' the next call to main.
        Scan_logs_list_of_string.Clear()

    End Sub


End Module

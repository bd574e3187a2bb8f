Imports Adware_Removal_Tool_v3._8.Functions
Imports Adware_Removal_Tool_v3._8.Generate_Report_for_scan_logs
Imports Adware_Removal_Tool_v3._8.Startup

''' <summary>
''' Collects start-up entries and installed programs, then appends them and the action logs to the
''' current scan log.
''' </summary>
Module Get_System_Info
    Public system_info_data_variable As List(Of String) = New List(Of String)

    ''' <summary>
    ''' The list is cleared even when start fails, so each call begins with an empty list.
    ''' </summary>
    Public Sub main()
        Try
            start()
        Catch ex As Exception
        End Try
        '// Clear everything
        system_info_data_variable.Clear()
    End Sub
    Private display_name As String = Nothing
    Private install_date As String = Nothing
    Private publisher As String = Nothing


    ''' <summary>
    ''' Every line is collected first and written only at the end, so an exception while reading the
    ''' registry means nothing from this method reaches the log.
    ''' </summary>
    Private Sub start()
        ' These 26 empty entries become 26 blank lines between the scan results and the start-up
        ' section.
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        system_info_data_variable.Add("")
        '//Display Start-Up Information
        system_info_data_variable.Add("\\\\\\\\\\\\\\\\\\\\\\\ Start-Up \\\\\\\\\\\\\\\\\\\\")
        system_info_data_variable.Add("")
        ' If a Run key is missing, OpenSubKey returns Nothing and Find_Value_Name's Try catches
        ' the failure, so that section gets no entries.
        Find_Value_Name("uRun", My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\run"))
        Find_Value_Name("mRun", My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\run"))
        system_info_data_variable.Add("")
        '//Display Installed Programs Information
        system_info_data_variable.Add("\\\\\\\\\\\\\\\\\\\\\\\ Installed Programs \\\\\\\\\\\\\\\\\\\\")
        system_info_data_variable.Add("")
        ' This call has no Try of its own, so an error here ends start before anything is written.
        Find_Key_Name_in_uninstall("Installed", My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\Uninstall"))
        system_info_data_variable.Add("")
        system_info_data_variable.Add("\\ Finished")

        '// Write System Info Data Variable
        If system_info_data_variable.Count = 0 Then
            GoTo 1
        End If

        For Each this_item In system_info_data_variable

            Write_text_to_a_file(this_item, Scan_logs_file_fullname)

        Next
1:      '// Write Action Logs
        ' The action logs are written straight after the system info, and only when there are any.
        If Action_Logs.Count = 0 Then
            GoTo 2
        End If
        For Each this_item In Action_Logs
            Write_text_to_a_file(this_item, Scan_logs_file_fullname)
        Next
2:      system_info_data_variable.Add("\\ Finished")

    End Sub

    ''' <summary>
    ''' Adds one line for each uninstall subkey that has a DisplayName.
    ''' </summary>
    Private Sub Find_Key_Name_in_uninstall(ByVal type_of_entry As String, ByVal key As Microsoft.Win32.RegistryKey)

        ' Get each sub key name for a key
        Dim strKeyName As String
        Dim subKey As Microsoft.Win32.RegistryKey
        Dim the_data_tobe_check1 As Object
        Dim the_data_tobe_check2 As Object
        Dim the_data_tobe_check3 As Object
        For Each strKeyName In key.GetSubKeyNames
            subKey = key.OpenSubKey(strKeyName)

            '// Get information for a specific sub key value name
            '// Reset display_name, install_date and publisher
            display_name = Nothing
            install_date = Nothing
            publisher = Nothing
            ' Get each value name for a key to output
            Dim strValueName As String
            For Each strValueName In subKey.GetValueNames
                If strValueName = "DisplayName" Then

                    '// Get Registry Value Data For strValueName = DisplayName
                    the_data_tobe_check1 = subKey.GetValue(strValueName)
                    '// IF Data Not Equal to Nothing = Store
                    If Not the_data_tobe_check1 = Nothing Then
                        display_name = CStr(the_data_tobe_check1)
                    End If
                    '//Reset Variable
                    the_data_tobe_check1 = Nothing
                End If
                '///////////////////////////////////////////////////////////////////////////////////
                If strValueName = "InstallDate" Then

                    '// Get Registry Value Data For strValueName = InstallDate
                    the_data_tobe_check2 = subKey.GetValue(strValueName)
                    '// IF Data Not Equal to Nothing = Store
                    If Not the_data_tobe_check2 = Nothing Then
                        install_date = CStr(the_data_tobe_check2)
                    End If
                    '//Get InstallDate entry value and store into variable
                    install_date = CStr(the_data_tobe_check2)
                End If
                '///////////////////////////////////////////////////////////////////////////////////
                If strValueName = "Publisher" Then

                    '// Get Registry Value Data For strValueName = Publisher
                    the_data_tobe_check3 = subKey.GetValue(strValueName)
                    '// IF Data Not Equal to Nothing = Store
                    If Not the_data_tobe_check3 = Nothing Then
                        publisher = CStr(the_data_tobe_check3)
                    End If

                    '//Get Publisher entry value and store into variable
                    publisher = CStr(the_data_tobe_check3)
                End If
            Next  '//End of For Each strValueName In subKey.GetValueNames

            ' Subkeys without a DisplayName, such as updates or components, are left out of the
            ' list.
            If Not display_name = Nothing Then

                ' Line format is " - name - publisher - install date : subkey name"; a missing
                ' publisher or date just leaves that field empty.
                system_info_data_variable.Add((" - " & display_name & " - " & publisher & " - " & install_date & " : " & strKeyName))

            End If

        Next


    End Sub

    ''' <summary>
    ''' type_of_entry labels each line, "uRun" for the current user's Run key and "mRun" for the
    ''' machine's.
    ''' </summary>
    Private Sub Find_Value_Name(ByVal type_of_entry As String, ByVal key As Microsoft.Win32.RegistryKey)

        ' Get each value name for a key
        Try

            Dim strValueName As String
            For Each strValueName In key.GetValueNames
                Find_Value_Data(type_of_entry, strValueName, key)
            Next

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds a line like "uRun - Updater - &lt;command&gt;" for each Run value that is not empty.
    ''' </summary>
    Private Sub Find_Value_Data(ByVal type_of_entry As String, ByVal ValueName As String, ByVal key As Microsoft.Win32.RegistryKey)
        '//Check value if it is available yes means store it to entry variable

        Try
            ' Get value for the value name
            Dim the_data_tobe_check As Object = key.GetValue(ValueName)
            If Not the_data_tobe_check = Nothing Then

                system_info_data_variable.Add((type_of_entry & " - " & ValueName & " - ") + the_data_tobe_check)

            End If
        Catch ex As Exception

        End Try

    End Sub

End Module

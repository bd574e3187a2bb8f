' Scans a fixed series of registry roots under HKLM and HKCU and reports progress from 91 to 98
' through the BackgroundWorker. The roots cover Software, AppDataLow, Clients, Wow6432Node,
' Services, Run, TaskCache, Internet Explorer, Uninstall and Installer. For each root,
' GetRegistry.main runs first and fills the shared found_* lists. The Start_R*_entry subs then
' fold those lists into checkbox_list_3/4/5 and their parallel check_list_entry lists, skipping
' text already listed, so results from every root build up without repeats. Roots scanned with "1"
' are followed only by Start_R1_entry, and roots scanned with "123" by all three.
Imports Microsoft.Win32
Module RegistrySearch
    Private KeyName As String
    ''' <summary>
    ''' Position into the found_* name and data lists. It is shared by all three merge subs, each
    ''' resets it to 0, and it advances once per key in step with the For Each, so each path list
    ''' and its name list must be the same length and aligned by index.
    ''' </summary>
    Dim counter As Integer = 0
    ''' <summary>
    ''' Runs on the BackgroundWorker's thread; the worker is passed down so startregistry can call
    ''' ReportProgress between sections.
    ''' </summary>
    Public Sub main(worker As System.ComponentModel.BackgroundWorker)
        Delay("1")
        Startline("Registry")
        startregistry(worker)
    End Sub
    Private Sub startregistry(worker As System.ComponentModel.BackgroundWorker)
        ' Progress climbs from 91 to 98 and several later sections reuse 98, so the reported value
        ' stays at 98 across the last stages.
        worker.ReportProgress(91, "Searching in Registry - Software")
        ' Each root has its own Try, so a failing scan or merge is swallowed and the next root is
        ' still scanned; OpenSubKey returns Nothing when the key does not exist.
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\"), "1", 0)
            ' Must follow GetRegistry.main, because the merge reads the found_* lists that call
            ' leaves behind.
            Start_R1_entry()

        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\"), "1", 0)
            Start_R1_entry()
        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\AppDataLow\"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\AppDataLow\"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try

        worker.ReportProgress(92, "Searching in Registry - CLSID")
        Try
        Catch ex As Exception
        End Try
        Try
        Catch ex As Exception
        End Try


        worker.ReportProgress(93, "Searching in Registry - Clts")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Clients\"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Clients\"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        worker.ReportProgress(94, "Searching in Registry - 32/64 bit programs")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Wow6432Node\"), "123", 0)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Wow6432Node\"), "123", 0)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try

        worker.ReportProgress(95, "Searching in Services")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SYSTEM\CurrentControlSet\Services\"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try

        worker.ReportProgress(96, "Searching in Startup1")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\run"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception

        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\run"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        worker.ReportProgress(97, "Searching in Startup2")

        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Schedule\TaskCache\tree"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        worker.ReportProgress(98, "Searching in Internet Explorer")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\Microsoft\Internet Explorer"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        worker.ReportProgress(98, "Searching in Control Panel")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\Uninstall"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try

        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.CurrentUser.OpenSubKey("SOFTWARE\microsoft\windows\Currentversion\Uninstall"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try
        worker.ReportProgress(98, "Searching in Autorun Tasks")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("Software\Microsoft\Windows NT\CurrentVersion\Schedule\TaskCache\Tasks"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
            ' Unlike the other sections, a failure on the TaskCache Tasks root shows a message box
            ' prefixed "1 : " before scanning goes on.
            MsgBox("1 : " + ex.Message)
        End Try
        worker.ReportProgress(98, "Searching in Registry - Installer")
        Try
            GetRegistry.main(db_for_registry_name, My.Computer.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\installer"), "123", 1)
            Start_R1_entry()
            Start_R2_entry()
            Start_R3_entry()
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Copies each new key hit into checkbox_list_3, check_list_entry1 and check_list_entry11
    ''' together, so the three lists stay aligned by index.
    ''' </summary>
    Private Sub Start_R1_entry()
        counter = 0
        For Each thispath As Microsoft.Win32.RegistryKey In found_regkey_path
            Dim regkey_name As String = found_regkey_name(counter)
            counter += 1
            ' VB treats a Nothing string as equal to an empty one, so an entry with empty path
            ' text or name is skipped; counter has already advanced, so later pairs stay aligned.
            If thispath.ToString <> Nothing AndAlso regkey_name <> Nothing Then
                ' RegistryKey.ToString gives the full key name, so key
                ' HKEY_CURRENT_USER\SOFTWARE\Foo with name Bar becomes
                ' "HKEY_CURRENT_USER\SOFTWARE\Foo : Bar". When check_if_string_exist_in_list
                ' returns True for that text, nothing is added, which drops hits repeated by a
                ' later root.
                If check_if_string_exist_in_list(thispath.ToString + " : " + regkey_name, checkbox_list_3) = True Then
                Else
                    checkbox_list_3.Add(thispath.ToString + " : " + regkey_name)
                    check_list_entry1.Add(thispath)
                    check_list_entry11.Add(regkey_name)
                End If
            End If
            thispath = Nothing
            regkey_name = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Same merge for value hits, using found_value_path/found_value_name and checkbox_list_4 with
    ''' check_list_entry2 and check_list_entry22.
    ''' </summary>
    Private Sub Start_R2_entry()
        counter = 0
        For Each thispath As Microsoft.Win32.RegistryKey In found_value_path
            Dim regvalue_name As String = found_value_name(counter)
            counter += 1
            If thispath.ToString <> Nothing AndAlso regvalue_name <> Nothing Then
                ' The " :: " separator gives value text such as "...\Foo :: Bar", distinct from
                ' key text in checkbox_list_3.
                If check_if_string_exist_in_list(thispath.ToString + " :: " + regvalue_name, checkbox_list_4) = True Then
                Else
                    checkbox_list_4.Add(thispath.ToString + " :: " + regvalue_name)
                    check_list_entry2.Add(thispath)
                    check_list_entry22.Add(regvalue_name)
                End If
            End If
            thispath = Nothing
            regvalue_name = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Same merge for value-data hits, reading name and data from found_value_data_name and
    ''' found_value_data_data at the same index as the path.
    ''' </summary>
    Private Sub Start_R3_entry()
        counter = 0
        For Each thispath As Microsoft.Win32.RegistryKey In found_value_data_path
            Dim regvaluedata_name As String = found_value_data_name(counter)
            Dim regvaluedata_data As String = found_value_data_data(counter)
            counter += 1
            If thispath.ToString <> Nothing AndAlso regvaluedata_name <> Nothing Then
                ' The check text includes the data after " ::: ", so two hits with the same key
                ' and name but different data both pass; check_list_entry3 and check_list_entry33
                ' then hold the same path/name pair twice, since the data is not stored there.
                If check_if_string_exist_in_list(thispath.ToString + " :: " + regvaluedata_name + " ::: " + regvaluedata_data, checkbox_list_5) = True Then
                Else
                    checkbox_list_5.Add(thispath.ToString + " :: " + regvaluedata_name + " ::: " + regvaluedata_data)
                    check_list_entry3.Add(thispath)
                    check_list_entry33.Add(regvaluedata_name)
                End If
            End If
            thispath = Nothing
            regvaluedata_name = Nothing
        Next
    End Sub
End Module

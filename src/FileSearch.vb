''' <summary>
''' Searches a fixed sequence of system, user and browser locations for the terms in the
''' Update_Version lists and collects the matches into Startup.checkbox_list_1. main first deletes
''' the two output files, then scans. Each location has its own Try block, so a failure at one place
''' does not stop the rest. After every GetFiles.main call, startfilelisting copies
''' GetFiles.filefoundfullname into the list, skipping paths that are already there. Progress goes
''' to the given BackgroundWorker as percentages from 71 to 79.
''' </summary>
Module FileSearch
    Sub main(ByVal worker As System.ComponentModel.BackgroundWorker)
        clear()
        startfileprocess(worker)
    End Sub
    Private Sub clear()
        Try
            'delete files_to_delete
            If IO.File.Exists(Startup.files_to_Delete) Then
                Kill(Startup.files_to_Delete)
            End If
            If IO.File.Exists(Startup.folders_to_Delete) Then
                Kill(Startup.folders_to_Delete)
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub startfileprocess(ByVal worker As System.ComponentModel.BackgroundWorker)
        ' Progress rises from 71 to 79 across the locations. The labels count out of 10 even when
        ' a location is skipped on this system.
        worker.ReportProgress(71, "Searching for infected files - Location 1/10")
        Try
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("homedrive") + "\program files\", 1)
            startfilelisting()
        Catch ex As Exception
        End Try
        ' The x86 program files folder is scanned only when oscheck.bits is the string "64".
        If oscheck.bits = "64" Then
            worker.ReportProgress(72, "Searching for infected files - Location 2/10")
            Try
                GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("homedrive") + "\program files (x86)\", 1)
                startfilelisting()
            Catch ex As Exception
            End Try
        End If

        worker.ReportProgress(73, "Searching for infected files - Location 3/10")
        Try
            ' The desktop scan passes 0 as the third argument, where every other call in this
            ' method passes 1.
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("userprofile") + "\desktop\", 0)
            startfilelisting()
        Catch ex As Exception
        End Try

        ' An OS_Version of exactly 1.0 selects the All Users Application Data folder, and anything
        ' above 1.0 selects the programdata folder. At most one of locations 4 and 5 is reported,
        ' and neither is reported for values below 1.0.
        If oscheck.OS_Version = 1.0 Then
            worker.ReportProgress(74, "Searching for infected files - Location 4/10")
            Try
                GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("homedrive") + "\Documents and Settings\All Users\Application Data\", 1)
                startfilelisting()
            Catch ex As Exception
            End Try
        ElseIf oscheck.OS_Version > 1.0 Then
            worker.ReportProgress(75, "Searching for infected files - Location 5/10")
            Try
                GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("programdata"), 1)
                startfilelisting()
            Catch ex As Exception
            End Try
        End If

        worker.ReportProgress(76, "Searching for infected files - Location 6/10")
        Try
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("userprofile") + "\Appdata\", 1)
            startfilelisting()
        Catch ex As Exception
        End Try

        worker.ReportProgress(77, "Searching for infected files - Location 7/10")
        Try
            ' The Tasks folder is scanned twice, first with the task scheduler terms and then with
            ' the files terms. Each scan has its own listing, so both sets of results reach the
            ' list.
            GetFiles.main(Update_Version.db_for_task_scheduler_name, System.Environment.GetEnvironmentVariable("homedrive") + "\Windows\Tasks\", 1)
            startfilelisting()
        Catch ex As Exception
        End Try

        Try
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("homedrive") + "\Windows\Tasks\", 1)
            startfilelisting()
        Catch ex As Exception
        End Try

        worker.ReportProgress(78, "Searching for infected files - Location 8/10")
        Try
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("temp"), 1)
            startfilelisting()
        Catch ex As Exception
        End Try

        worker.ReportProgress(79, "Searching for infected files - Location 9/10")
        Try
            GetFiles.main(Update_Version.db_for_files_name, System.Environment.GetEnvironmentVariable("homedrive") + "\$Recycle.bin", 1)
            startfilelisting()
        Catch ex As Exception
        End Try


        ' Reports 79 again, the same percentage as location 9, so only the label changes.
        worker.ReportProgress(79, "Searching for infected files - Location 10/10")
        ' setvar runs first because GoogleChromeStatus is read right after it. Only a status of 1
        ' lets the profile be scanned with the addons terms.
        Chrome.setvar()
        If Chrome.GoogleChromeStatus = 1 Then
            Try
                GetFiles.main(Update_Version.db_for_addons_name, Startup.GoogleChrome_Profile_Path, 1)
                startfilelisting()
            Catch ex As Exception
            End Try
        End If

        ' Same pattern as above: setvar must run before FirefoxStatus is checked, and only a
        ' status of 1 triggers the addons scan of the profile.
        Firefox.setvar()
        If Firefox.FirefoxStatus = 1 Then
            Try
                GetFiles.main(Update_Version.db_for_addons_name, Startup.Firefox_Profile_Path, 1)
                startfilelisting()
            Catch ex As Exception
            End Try
        End If

    End Sub
    Private Sub startfilelisting()
        'Listing each files
        Try
            ' The whole loop sits in one Try, so an exception partway through keeps the entries
            ' already added and skips the rest.
            For Each st As String In GetFiles.filefoundfullname
                If check_if_string_exist_in_list(st, Startup.checkbox_list_1) = True Then
                    Continue For
                End If
                Startup.checkbox_list_1.Add(st)
            Next
        Catch ex As Exception
        End Try
    End Sub


End Module

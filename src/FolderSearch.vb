' Searches a fixed series of program, system, task and browser profile locations for folders
' matched against name lists, and gathers every hit into checkbox_list_2. startfolderprocess
' reports progress to the BackgroundWorker before each location, then pairs each GetFolders.main
' call with startfolderlisting, which reads the results that call left in dirfoundfullname. Each
' location has its own Try, so an error skips only that location. Browser profiles are searched
' only when FirefoxStatus or GoogleChromeStatus is 1, and rely on the profile path variables being
' set before this runs.
Imports System.ComponentModel

Module FolderSearch ' Searhing the junk files

    Sub main(ByVal worker As BackgroundWorker)

        Delay("1")
        Startline("Folder Search")
        startfolderprocess(worker)

    End Sub


    Private Sub startfolderprocess(ByVal worker As BackgroundWorker)
        worker.ReportProgress(82, "Searching for Folders - Location 1/10")
        Try

            GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("homedrive") & "\program files", 0)
            startfolderlisting()
        Catch ex As Exception
        End Try

        ' The x86 program folder is searched only when bits is "64".
        If bits = "64" Then
            Try
                GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("homedrive") & "\program files (x86)\", 1)
                startfolderlisting()
            Catch ex As Exception
            End Try

        End If

        worker.ReportProgress(83, "Searching for Folders - Location 2/10")
        ' OS_Version 1 uses the older All Users Application Data folder, and values above 1 use
        ' programdata; any value below 1 skips this location.
        If OS_Version = 1 Then
            Try
                GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("homedrive") & "\Documents and Settings\All Users\Application Data\", 1)
                startfolderlisting()
            Catch ex As Exception
            End Try
        Else

            If OS_Version > 1 Then
                Try
                    GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("programdata"), 1)
                    startfolderlisting()
                Catch ex As Exception
                End Try
            End If
        End If

        worker.ReportProgress(83, "Searching for Folders - Location 3/10")
        Try
            GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("userprofile") & "\Appdata\", 1)
            startfolderlisting()
        Catch ex As Exception
        End Try
        worker.ReportProgress(82, "Searching for Folders - Location 4/10")
        Try
            GetFolders.main(db_for_folders_name, Environment.GetEnvironmentVariable("homedrive") & "\Windows\Tasks\", 1)
            startfolderlisting()
        Catch ex As Exception
        End Try


        Try
            ' The same Tasks folder is searched a second time, this time against the task
            ' scheduler name list instead of the folder name list.
            GetFolders.main(db_for_task_scheduler_name, Environment.GetEnvironmentVariable("homedrive") & "\Windows\Tasks\", 1)
            startfolderlisting()
        Catch ex As Exception
        End Try


        worker.ReportProgress(85, "Searching for Folders - Location 5/10")
        If FirefoxStatus = 1 Then
            Try
                GetFolders.main(db_for_addons_name, Firefox_Profile_Path, 1)
                startfolderlisting()
            Catch ex As Exception
            End Try
        End If
        worker.ReportProgress(86, "Searching for Folders - Location 6/10")
        If GoogleChromeStatus = 1 Then
            Try
                GetFolders.main(db_for_addons_name, GoogleChrome_Profile_Path, 1)
                startfolderlisting()
            Catch ex As Exception
            End Try
        End If


        worker.ReportProgress(88, "Searching for Folders - Location 9/10")



        worker.ReportProgress(89, "Searching for Folders - Location 10/10")
        If GoogleChromeStatus = 1 Then
            Try
                GetFolders.main(db_for_addons_name, GoogleChrome_Profile_Path, 1)
                startfolderlisting()
            Catch ex As Exception
            End Try
        End If


    End Sub

    Private Sub startfolderlisting()


        ' A folder is added only if it is not already listed, so overlapping searches, such as the
        ' Chrome profile being searched twice, add no duplicates.
        For Each Find In dirfoundfullname
            If check_if_string_exist_in_list(Find, checkbox_list_2) = True Then
            Else
                checkbox_list_2.Add(Find)
            End If

        Next

    End Sub

End Module ' Searhing the junk files

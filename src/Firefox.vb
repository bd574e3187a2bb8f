Imports System.IO


Module Firefox
    ''' <summary>
    ''' The status is held as a string of 0 or 1, and the "= 1" tests depend on implicit conversion.
    ''' </summary>
    Public FirefoxStatus As String = 0
    Private path1 As String = Nothing
    Private path2 As String = Nothing
    Private oldfilename As String
    Private Newfilename As String
    Public Sub main()
        Startline("Firefox")
        getFirefoxstatus()

        ' Nothing is closed or reset unless firefox.exe exists under Program Files or Program
        ' Files (x86) on the home drive.
        If FirefoxStatus = 1 Then
            ' Firefox is closed first so it cannot hold its profile files while they are renamed
            ' or deleted.
            killprocess()
            ' setvar fills path1, the root every later search starts from.
            setvar()
            firefoxRenameStart()
        End If
    End Sub


    Public Sub getFirefoxstatus()
        Try
            If My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Program Files\Mozilla Firefox\firefox.exe") = True Then ' This code detect if Firefox is installed or not. Search for folder in given location.
                FirefoxStatus = 1
            ElseIf My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Program Files (x86)\Mozilla Firefox\firefox.exe") = True Then
                FirefoxStatus = 1
            Else
                FirefoxStatus = 0
            End If
        Catch ex As Exception
        End Try

    End Sub

    Private Sub killprocess() ' This sub routine is used to Kill process of Firefox.
        Try
            Dim process() = Diagnostics.Process.GetProcessesByName("Firefox")
            For Each p As Diagnostics.Process In process
                Try : p.Kill() : Catch ex As Exception : End Try
            Next
        Catch ex As Exception
        End Try
        ' Waits so the closed processes can release their profile files.
        Delay("1")
    End Sub

    Public Sub setvar() ' This set variable value to path where firefox setting folder in Location
        Try
            ' Version 1 uses the user profile root and higher versions use AppData. Any other
            ' value leaves path1 as Nothing.
            If OS_Version = 1 Then
                path1 = Environment.GetEnvironmentVariable("userprofile") & "\Mozilla\Firefox\Profiles\"
                Firefox_Profile_Path = path1
            Else
                If OS_Version > 1 Then
                    path1 = Environment.GetEnvironmentVariable("Appdata") & "\Mozilla\Firefox\Profiles\"
                    Firefox_Profile_Path = path1
                End If
            End If
        Catch ex As Exception
            failedlogs.Add("Get OS status // Error While fiding OS status:- " & ex.Message)
        End Try

    End Sub


    Private Sub ResetDisclaimer()
        Dim result As MsgBoxResult
        result = MsgBox("Need to RESET your Mozilla Firefox in order to remove 'Adwares', That Reset process will NOT harm for your Bookmarks, addons. So please authorise us to Reset. Click on YES to RESET Firefox or click on NO to Skip that Reset Process - (Recommended option is 'YES')", MsgBoxStyle.YesNo)
        If result = MsgBoxResult.Yes Then
            firefoxRenameStart()
            finishedlogs.Add("Reset // Allowed to Reset")
        Else
            failedlogs.Add("Reset // Denied to Reset")
        End If
    End Sub

    ''' <summary>
    ''' Backs up and renames prefs.js in every profile found, then deletes session files.
    ''' firefoxrestore brings back only prefs.js.
    ''' </summary>
    Private Sub firefoxRenameStart()

        oldfilename = "prefs.js"
        Newfilename = "prefs.js.old"

        Add_a_single_string_to_list(oldfilename, templist1)
        GetFiles.main(templist1, path1, 1)
        Try
            For Each Find In filefounddirpath
                Firefox_Profile_Path = Find
                ' The backup is taken before the rename, while the file still has its original
                ' name, into a folder named after the profile, so that each profile gets its own back.
                Backup_file_start(oldfilename, Firefox_Profile_Path, Backup_Directory_Path & "\Mozilla Firefox\" & Path.GetFileName(Find))
                RenameStart(Firefox_Profile_Path & "\", oldfilename, Newfilename)

            Next
        Catch ex As Exception
        End Try


        'deleting session file if search
        Add_a_single_string_to_list("*session*", templist1)
        ' Matches any file whose name contains "session". These files are deleted with no backup.
        GetFiles.main(templist1, path1, 1)
        Try
            For Each Find In filefoundfullname
                Firefox_Profile_Path = Find
                deletefile(Find)
            Next
        Catch ex As Exception
        End Try

    End Sub

    Private Sub action()

        Add_a_single_string_to_list(oldfilename, templist1)
        GetFiles.main(templist1, path2, 1)
        For Each Find In filefounddirpath
            If My.Computer.FileSystem.FileExists(Find & "\" & oldfilename) Then ' if file exists, then it will make backup of focument file 
                Backup_file_start(oldfilename, Find, Backup_Directory_Path & "\Mozilla Firefox") ' This function used to make backup of file before any delete or modification occur.
                RenameStart(Find & "\", oldfilename, Newfilename)
            End If
        Next
    End Sub


    Public Sub firefoxrestore()

        Form1.ProgressBar1.Value = 50
        Form1.Label1.Text = "Restoring Mozilla Firefox. Please wait..."
        Startup.main()
        oscheck.main()
        ' setvar picks the root from OS_Version and must run before path1 is searched.
        setvar()
        killprocess()

        oldfilename = "prefs.js"
        Newfilename = "prefs.js.old"

        ' Profiles are found by prefs.js.old, so only profiles that were reset get restored.
        Add_a_single_string_to_list(Newfilename, templist1)
        GetFiles.main(templist1, path1, 1)
        Dim restore_failed As Boolean = False

        For Each Find In filefounddirpath
            Firefox_Profile_Path = Find
            Try
                My.Computer.FileSystem.CopyFile(Backup_Directory_Path & "\Mozilla Firefox\" & Path.GetFileName(Find) & "\" & oldfilename, Firefox_Profile_Path & "\" & oldfilename, True) ' Copy back original file to original position 

            Catch ex As Exception
                restore_failed = True
            End Try

            ' A separate Try lets this copy run even when the prefs.js copy fails.
            Try
                Copy_file_Start(Backup_Directory_Path & "\Mozilla Firefox\extensions.ini", Firefox_Profile_Path & "\extensions.ini") ' Copy back original file to original position 

            Catch ex As Exception

            End Try

        Next
        Form1.ProgressBar1.Value = 100
        Form1.Label1.Text = If(restore_failed, "Undo Failed.", "Undo Done.")


    End Sub

End Module

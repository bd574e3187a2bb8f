''' <summary>
''' Shared helpers for a cleanup routine: deleting files, folders, registry keys and values with
''' escalating retries, backing up and copying files, and small list, counter and lookup utilities.
''' The "_with_Permission" routines log each outcome to Deleted_objects_in_ART1 or
''' Deletion_Failed_objects_in_ART1 by checking afterwards whether the target still exists. When
''' their first attempt throws, they call a permission helper and then the plain delete routine.
''' Registry routines take whatever Get_True.main leaves in the shared uni_regkey and clear it after
''' each use. Folder routines reuse the shared templist1 and GetFiles.filefoundfullname, and nearly
''' every operation swallows its exceptions, so failures show only in those lists or the remains
''' files.
''' </summary>
Module Functions
    ''' <summary>
    ''' Incremented by Status_Count; nothing in this module reads it.
    ''' </summary>
    Private countupdate As Integer
    ''' <summary>
    ''' Holds the latest text passed to Update_Main_Status, for other code to read.
    ''' </summary>
    Public temptext As String
    Private remainsdeletefiles As New List(Of String)
    Private remainsdeletefolders As New List(Of String)
    Private counter As Integer
    ''' <summary>
    ''' Scratch flag for check_if_string_exist_in_list; it is reset to 0 before that function
    ''' returns, so it carries nothing between calls.
    ''' </summary>
    Dim cnt1 As Integer = 0

    ''' <summary>
    ''' Removes six working .dat files from Hide_Directory; files that are already missing are
    ''' ignored because Delete_file_Without_Entry swallows the error.
    ''' </summary>
    Public Sub clearall()
        Delete_file_Without_Entry(Hide_Directory + "\filesearchforpf.dat")
        Delete_file_Without_Entry(Hide_Directory + "\foldersearchforpf.dat")
        Delete_file_Without_Entry(Hide_Directory + "\registrysearch.dat")
        Delete_file_Without_Entry(Hide_Directory + "\ex_for_folder.dat")
        Delete_file_Without_Entry(Hide_Directory + "\tasks_list.dat")
        Delete_file_Without_Entry(Hide_Directory + "\adnames.dat")
    End Sub
''' <summary>
''' Deletes without adding to either result list; any failure, including a missing file, is silently
''' ignored.
''' </summary>
Public Sub Delete_file_Without_Entry(ByVal fullpath As String)
        Try
            Kill(fullpath)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a blank line and a "_____ Name _____" header to both failedlogs and finishedlogs so
    ''' the entries that follow are grouped under the same section in each log.
    ''' </summary>
    Public Sub Startline(ByVal Name As String)
        failedlogs.Add("")
        failedlogs.Add("_____ " + Name + " _____")
        finishedlogs.Add("")
        finishedlogs.Add("_____ " + Name + " _____")
    End Sub

    Public Sub Update_Main_Status(ByVal Name As String)
        temptext = Name
    End Sub

    Public Sub Update_Status_Bar(ByVal Name As String)

    End Sub

    Public Sub Status_Count()
        countupdate = countupdate + 1

    End Sub

    Public Sub Scan_Counter()
        Scan_results_count = Scan_results_count + 1
    End Sub

    Public Sub dbu_counter()
        DBU_count = DBU_count + 1
    End Sub

    Public Sub dbl_Counter()
        DBL_count = DBL_count + 1
    End Sub

    ''' <summary>
    ''' path1 is joined to the names with no separator, so it must end in a backslash. An existing
    ''' file under the new name is removed only when the old file is also present, so a lone
    ''' newfilename is kept; RenameFile takes just the new name, so the file stays in path1.
    ''' </summary>
    Public Sub RenameStart(ByVal path1 As String, ByVal oldfilename As String, ByVal newfilename As String)
        Try
            If My.Computer.FileSystem.FileExists(path1 + newfilename) And My.Computer.FileSystem.FileExists(path1 + oldfilename) Then
                My.Computer.FileSystem.DeleteFile(path1 + newfilename)
            End If
        Catch ex As Exception
        End Try

        Try
            If My.Computer.FileSystem.FileExists((path1 + oldfilename)) Then
                My.Computer.FileSystem.RenameFile((path1 + oldfilename), newfilename)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Keeps the first copy: the file is copied into Backup_Directory_Path\backupfoldername only
    ''' when no backup of that name is there yet. As in RenameStart, path1 needs its own trailing
    ''' backslash.
    ''' </summary>
    Public Sub Backupstart(ByVal filename As String, ByVal path1 As String, ByVal backupfoldername As String)
        Try
            If My.Computer.FileSystem.DirectoryExists(Backup_Directory_Path + "\" + backupfoldername) Then
            Else
                My.Computer.FileSystem.CreateDirectory(Backup_Directory_Path + "\" + backupfoldername)
            End If
        Catch ex As Exception

        End Try

        Try
            If My.Computer.FileSystem.FileExists(Backup_Directory_Path + "\" + backupfoldername + "\" + filename) Then
            Else
                If My.Computer.FileSystem.FileExists((path1 + filename)) Then
                    My.Computer.FileSystem.CopyFile(path1 + filename, (Backup_Directory_Path + "\" + backupfoldername + "\" + filename))
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Busy-waits until the clock passes the target time, calling Application.DoEvents so the UI
    ''' keeps processing messages meanwhile. A dblSecs of 0, as killprocess receives from
    ''' deletefile_with_Permission, returns almost at once.
    ''' </summary>
    Public Sub Delay(ByVal dblSecs As Double)
        Dim objFuture As Date
        Try
            Now.AddSeconds(1 / 86400.0#)
            objFuture = Now.AddSeconds(1 / 86400.0#).AddSeconds([dblSecs])
            Do While Now <= objFuture
                Application.DoEvents()
            Loop
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Before deleting, ends the processes named after any path segment containing ".exe". Example:
    ''' "C:\a\foo.exe" ends the processes named "foo". Whatever happens, the result is logged by
    ''' whether the file still exists afterwards, so a file that never existed is logged as deleted.
    ''' </summary>
    Public Sub deletefile_with_Permission(ByVal fullfilename As String)
        ' Attributes are reset before any delete so a read-only or hidden flag does not block it;
        ' the SetAttr and File.SetAttributes steps inside set_folder_attrib apply to files as
        ' well.
        If My.Computer.FileSystem.FileExists(fullfilename) Then
            set_folder_attrib(fullfilename)
            
        End If
        Dim segment As String
        Dim segments() As String = Split(fullfilename, "\")
        For Each segment In segments
            If segment.ToLower.Contains(".exe") Then
                ' Only element 0, the text before the first ".exe", is used; for a segment such as
                ' "foo.exe.bak" that is still "foo".
                Dim exe_parts() As String = Split(segment.ToLower, ".exe")
                Dim i As Integer
                For i = 0 To exe_parts.Length - 1
                    ' The string "0" is converted to the Double delay, so no wait follows the
                    ' kill.
                    killprocess(exe_parts(i), "0")
                    Exit For
                Next
            End If
        Next
        Try
            If My.Computer.FileSystem.FileExists(fullfilename) Then
                My.Computer.FileSystem.DeleteFile(fullfilename)
            End If
        Catch ex As Exception
            ' Reached only when DeleteFile throws; the file goes to Get_File_Permission.main and
            ' then to deletefile's three further attempts, whose last failure is written to the
            ' remains file.
            Get_File_Permission.main(fullfilename)
            deletefile(fullfilename)
        End Try
        ' The outcome is judged by existence alone, not by which attempt succeeded.
        If My.Computer.FileSystem.FileExists(fullfilename) Then
            Deletion_Failed_objects_in_ART1.Add("Deletion Failed - File - " + fullfilename)
        Else
            Deleted_objects_in_ART1.Add("Deleted - File - " + fullfilename)
        End If
    End Sub

    ''' <summary>
    ''' Tries three deletion APIs in turn, each only if the file still exists, so a later one runs
    ''' only when the earlier ones failed. Only a failure of the final Kill is recorded, by
    ''' appending the path to files_to_Delete through write_for_Remain_Files.
    ''' </summary>
    Public Sub deletefile(ByVal fullfilename As String)
        Try
            If My.Computer.FileSystem.FileExists(fullfilename) Then
                My.Computer.FileSystem.DeleteFile(fullfilename)
            End If
        Catch ex As Exception
        End Try

        Try
            If My.Computer.FileSystem.FileExists(fullfilename) Then
                Dim fi As New System.IO.FileInfo(fullfilename)
                fi.Delete()
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.FileExists(fullfilename) Then
                Kill(fullfilename)
            End If
        Catch ex As Exception
            write_for_Remain_Files(fullfilename)
        End Try
    End Sub

    ''' <summary>
    ''' Attributes are reset on every file GetFiles finds inside and on the folder itself before any
    ''' delete attempt.
    ''' </summary>
    Public Sub DeleteFolder_with_Permission(ByVal fullfolderpath As String)
        If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
            set_attrib_all_files_in_folder(fullfolderpath)
            set_folder_attrib(fullfolderpath)
         End If
        Try
            ' The non-recursive delete succeeds only on an empty folder; the recursive calls that
            ' follow handle a folder with contents.
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                System.IO.Directory.Delete(fullfolderpath)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                System.IO.Directory.Delete(fullfolderpath, True)
            End If
        Catch ex As Exception
        End Try

        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                My.Computer.FileSystem.DeleteDirectory(fullfolderpath, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        Catch ex As Exception
        End Try
        ' Only this last attempt's failure escalates: Get_Folder_Permission.main runs, then
        ' deletefolder removes the contents file by file and retries. Earlier failures fall
        ' through silently to the next try.
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                Dim fi As New System.IO.DirectoryInfo(fullfolderpath)
                fi.Delete()
            End If
        Catch ex As Exception
            Get_Folder_Permission.main(fullfolderpath)
            deletefolder(fullfolderpath)
        End Try
        ' The log entry depends only on whether the folder still exists after all attempts.
        If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
            Deletion_Failed_objects_in_ART1.Add("Deletion Failed - Folder - " + fullfolderpath)
        Else
            Deleted_objects_in_ART1.Add("Deleted - Folder - " + fullfolderpath)
        End If
    End Sub

    ''' <summary>
    ''' Deletes every file GetFiles finds under the folder through deletefile_with_Permission, so
    ''' each file gets its own entry in the result lists, then retries removing the folder with
    ''' several APIs. Only a failure of the last attempt is appended to folders_to_Delete.
    ''' </summary>
    Public Sub deletefolder(ByVal fullfolderpath As String)


        Try
            ' Overwrites the shared templist1 with the single pattern "*.*", and the file list is
            ' read from GetFiles.filefoundfullname right after the search.
            Add_a_single_string_to_list("*.*", templist1)
            GetFiles.main(templist1, fullfolderpath, 1)
            For Each st In GetFiles.filefoundfullname
                deletefile_with_Permission(st)
            Next
        Catch ex As Exception
        End Try


        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                My.Computer.FileSystem.DeleteFile(fullfolderpath)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                System.IO.Directory.Delete(fullfolderpath, True)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                System.IO.Directory.Delete(fullfolderpath)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                System.IO.Directory.Delete(fullfolderpath, True)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                My.Computer.FileSystem.DeleteDirectory(fullfolderpath, FileIO.DeleteDirectoryOption.DeleteAllContents)
            End If
        Catch ex As Exception
        End Try
        Try
            If My.Computer.FileSystem.DirectoryExists(fullfolderpath) Then
                Dim fi As New System.IO.DirectoryInfo(fullfolderpath)
                fi.Delete()
            End If
        Catch ex As Exception
            write_for_Remain_folders(fullfolderpath)
        End Try
    End Sub

    ''' <summary>
    ''' If Get_True.main leaves a key in uni_regkey, it replaces the caller's key and uni_regkey is
    ''' cleared so a later registry call does not reuse it. On failure, permissions are requested on
    ''' both the parent and the subkey path, the key is re-fetched the same way, and DeleteRegkey
    ''' makes one last silent attempt.
    ''' </summary>
    Public Sub DeleteRegkey_with_permission(ByVal regkey_for_delete As Microsoft.Win32.RegistryKey, ByVal Keyname As String)
        Try
            Get_True.main(regkey_for_delete)
            If uni_regkey IsNot Nothing Then
                regkey_for_delete = uni_regkey
                uni_regkey = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            ' DeleteSubKeyTree removes the subkey and everything beneath it; success is logged
            ' here, while the retry path logs with "(P)".
            regkey_for_delete.DeleteSubKeyTree(Keyname)
            Deleted_objects_in_ART1.Add("Deleted - RegistryKey - " + regkey_for_delete.ToString + ":" + Keyname)
        Catch ex As Exception
            Get_Reg_Permission.main(regkey_for_delete.ToString)
            Get_Reg_Permission.main(regkey_for_delete.ToString + "\" + Keyname)
            Get_True.main(regkey_for_delete)
            If uni_regkey IsNot Nothing Then
                regkey_for_delete = uni_regkey
                uni_regkey = Nothing
            End If
            DeleteRegkey(regkey_for_delete, Keyname)
        End Try
    End Sub

    ''' <summary>
    ''' Second and final attempt; a failure here leaves no entry in Deletion_Failed_objects_in_ART1.
    ''' </summary>
    Private Sub DeleteRegkey(ByVal regkey_for_delete As Microsoft.Win32.RegistryKey, ByVal Keyname As String)

        Try
            regkey_for_delete.DeleteSubKeyTree(Keyname)
            Deleted_objects_in_ART1.Add("Deleted - RegistryKey(P) - " + regkey_for_delete.ToString + ":" + Keyname)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same escalation as DeleteRegkey_with_permission, but permission is requested only on the key
    ''' holding the value. DeleteValue with True throws when the value is absent, so a missing value
    ''' also takes the permission path.
    ''' </summary>
    Public Sub DeleteRegValue_with_permission(ByVal fullRegistrypath As Microsoft.Win32.RegistryKey, ByVal valuename As String)
        Try
            Get_True.main(fullRegistrypath)
            If uni_regkey IsNot Nothing Then
                fullRegistrypath = uni_regkey
                uni_regkey = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            fullRegistrypath.DeleteValue(valuename, True)
            Deleted_objects_in_ART1.Add("Deleted - RegistryValue - " + fullRegistrypath.ToString + ":" + valuename)
        Catch ex As Exception
            Get_Reg_Permission.main(fullRegistrypath.ToString)
            Get_True.main(fullRegistrypath)
            If uni_regkey IsNot Nothing Then
                fullRegistrypath = uni_regkey
                uni_regkey = Nothing
            End If
            DeleteRegValue(fullRegistrypath, valuename)
        End Try
    End Sub

    Private Sub DeleteRegValue(ByVal fullRegistrypath As Microsoft.Win32.RegistryKey, ByVal valuename As String)
        Try
            fullRegistrypath.DeleteValue(valuename, True)
            Deleted_objects_in_ART1.Add("Deleted - RegistryValue(P) - " + fullRegistrypath.ToString + ":" + valuename)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The value is not removed: its data is overwritten with an empty string, which SetValue
    ''' stores as a string value, and the result is still logged as deleted.
    ''' </summary>
    Public Sub DeleteValueData_with_permission(ByVal fullRegistrypath As Microsoft.Win32.RegistryKey, ByVal valuename As String)
        ' The registry's default value has an empty name. Find_Key_Root lists it as "(Default)".
        If valuename.ToLower = "(default)" Then
            ' The comparison is case-insensitive, so "(DEFAULT)" maps to the unnamed default value
            ' as well.
            valuename = ""
        End If

        Try
            Get_True.main(fullRegistrypath)
            If uni_regkey IsNot Nothing Then
                fullRegistrypath = uni_regkey
                uni_regkey = Nothing
            End If
        Catch ex As Exception
        End Try
        Try
            fullRegistrypath.SetValue(valuename, "")
            Deleted_objects_in_ART1.Add("Deleted - RegistryValueData - " + fullRegistrypath.ToString + ":" + valuename)
        Catch ex As Exception
            Get_Reg_Permission.main(fullRegistrypath.ToString)
            Get_True.main(fullRegistrypath)
            If uni_regkey IsNot Nothing Then
                fullRegistrypath = uni_regkey
                uni_regkey = Nothing
            End If
            DeleteValueData(fullRegistrypath, valuename)
        End Try
    End Sub

    ''' <summary>
    ''' Retry after permissions; unlike DeleteRegValue its log line has no "(P)" marker, so both
    ''' paths produce the same entry.
    ''' </summary>
    Private Sub DeleteValueData(ByVal fullRegistrypath As Microsoft.Win32.RegistryKey, ByVal valuename As String)
        Try
            fullRegistrypath.SetValue(valuename, "")
            Deleted_objects_in_ART1.Add("Deleted - RegistryValueData - " + fullRegistrypath.ToString + ":" + valuename)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Appends one path per line to files_to_Delete, creating the file if needed; write errors are
    ''' ignored.
    ''' </summary>
    Public Sub write_for_Remain_Files(ByVal fullfilename As String)
        Try
            My.Computer.FileSystem.WriteAllText(files_to_Delete, fullfilename + vbNewLine, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same as write_for_Remain_Files, but for folders_to_Delete.
    ''' </summary>
    Public Sub write_for_Remain_folders(ByVal fullfolderpath As String)
        Try
            My.Computer.FileSystem.WriteAllText(folders_to_Delete, fullfolderpath + vbNewLine, True)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Write_text_to_a_file(ByVal Text_to_write As String, ByVal Filename_Withpath As String)
        Try
            My.Computer.FileSystem.WriteAllText(Filename_Withpath, Text_to_write + vbNewLine, True)
        Catch ex As Exception
        End Try
        Text_to_write = Nothing
    End Sub

    ''' <summary>
    ''' Registry.SetValue takes a full key path beginning with a root name and creates the key if it
    ''' is missing; the value is written as a string.
    ''' </summary>
    Public Sub make_reg_entry(ByVal Key_path As String, ByVal Value_Name As String, ByVal Value_Data As String)
        Try
            My.Computer.Registry.SetValue(Key_path, Value_Name, Value_Data)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites any existing destination; errors are swallowed.
    ''' </summary>
    Public Sub copystart(ByVal source_fullpath As String, ByVal destination_fullpath As String)
        Try
            My.Computer.FileSystem.CopyFile(source_fullpath, destination_fullpath, True)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub make_dir_if_not_exist(ByVal path1 As String)
        Try
            If My.Computer.FileSystem.DirectoryExists(path1) Then
                Exit Sub
            Else
                My.Computer.FileSystem.CreateDirectory(path1)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Fills store_all with the file's lines, or, when the file is absent, with FILE_NAME as a
    ''' single entry. Custom_Find is appended to textall, not to store_all, and only when it is
    ''' neither Nothing nor empty, since VB's string = treats the two alike.
    ''' </summary>
    Public Sub fetch_txt_file(ByVal FILE_NAME As String, ByVal FILE_FULLNAME As String, ByVal store_all As List(Of String))
        Dim st As String

        store_all.Clear()
        If My.Computer.FileSystem.FileExists(FILE_FULLNAME) Then
            Dim lines = System.IO.File.ReadAllLines(FILE_FULLNAME)
            For Each st In lines
                store_all.Add(st)

            Next
        Else
            store_all.Add(FILE_NAME)
        End If
        If Custom_Find = Nothing Then

        Else
            textall.Add(Custom_Find)
        End If
    End Sub

    ''' <summary>
    ''' The target is cleared first, so afterwards it holds exactly one item; the folder routines
    ''' use this to set the "*.*" pattern in templist1.
    ''' </summary>
    Public Sub Add_a_single_string_to_list(ByVal Single_string As String, ByVal target_variable_list As List(Of String))
        target_variable_list.Clear()
        target_variable_list.Add(Single_string)

    End Sub

    ''' <summary>
    ''' Copies items into the caller's list instead of replacing the reference, so every holder of
    ''' target_variable_list sees the new contents.
    ''' </summary>
    Public Sub Transfer_a_list_to_another_variable(ByVal Source_variable_name As List(Of String), ByVal target_variable_list As List(Of String))
        target_variable_list.Clear()
        Dim str As String
        For Each str In Source_variable_name
            target_variable_list.Add(str)
        Next


    End Sub

    ''' <summary>
    ''' Like fetch_txt_file, but a missing file leaves store_all empty and textall is untouched.
    ''' </summary>
    Public Sub fetch_txt_file_to_a_variable(ByVal FILE_FULLNAME As String, ByVal store_all As List(Of String))
        Dim st As String

        store_all.Clear()
        If My.Computer.FileSystem.FileExists(FILE_FULLNAME) Then
            Dim lines = System.IO.File.ReadAllLines(FILE_FULLNAME)
            For Each st In lines
                store_all.Add(st)

            Next
        End If

    End Sub

    ''' <summary>
    ''' Deletes each file under %temp% one by one, then deletes the folder recursively and recreates
    ''' it. If a locked file makes the recursive delete throw, CreateDirectory is skipped, but the
    ''' folder still exists because it was not emptied.
    ''' </summary>
    Public Sub deletetemp()
        Dim tempfolder1 As String = System.Environment.GetEnvironmentVariable("temp")
        Dim st As String
        Try
            Add_a_single_string_to_list("*.*", templist1)
            GetFiles.main(templist1, System.Environment.GetEnvironmentVariable("temp"), 1)
            For Each st In GetFiles.filefoundfullname
                Delete_file_Without_Entry(st)
            Next
        Catch ex As Exception
        End Try
        Try
            System.IO.Directory.Delete(tempfolder1, True)
            System.IO.Directory.CreateDirectory(tempfolder1)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Only files are removed; the folder structure under %homedrive%\$Recycle.bin stays, and
    ''' failures are not logged.
    ''' </summary>
    Public Sub emptybin()
        Dim bin1 As String = System.Environment.GetEnvironmentVariable("homedrive") + "\" + "$Recycle.bin"
        Dim st As String
        Try
            Add_a_single_string_to_list("*.*", templist1)
            GetFiles.main(templist1, bin1, 1)
            For Each st In GetFiles.filefoundfullname
                Delete_file_Without_Entry(st)
            Next
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Kills every process with that name, catching each failure separately so one process that
    ''' cannot be ended does not stop the rest, then waits timetoDelay seconds. The name is given
    ''' without ".exe", as GetProcessesByName expects.
    ''' </summary>
    Private Sub killprocess(ByVal processname As String, ByVal timetoDelay As String)
        Try
            Dim processes() As Process
            processes = System.Diagnostics.Process.GetProcessesByName(processname)

            For Each p As Process In processes
                Try : p.Kill() : Catch ex As Exception : End Try
            Next
        Catch exp As Exception
        End Try
        Delay(timetoDelay)
    End Sub

    ''' <summary>
    ''' Case-insensitive exact match over the list; an empty list returns False. With no declared
    ''' return type the function returns Object, here holding a Boolean.
    ''' </summary>
    Public Function check_if_string_exist_in_list(ByVal String_Name As String, ByVal List_Name1 As List(Of String))
        Dim st As String
        For Each st In List_Name1
            cnt1 = 0
            If st.ToLower = String_Name.ToLower Then
                cnt1 = 1
                Exit For
            Else
                cnt1 = 0
            End If
        Next
        If cnt1 = 1 Then
            cnt1 = 0
            Return True
        Else
            cnt1 = 0
            Return False
        End If

    End Function

    ''' <summary>
    ''' Three ways to reset attributes to Normal, each in its own Try, so one failing does not stop
    ''' the others.
    ''' </summary>
    Public Sub set_file_attrib(ByVal filepath As String)
        Try
            SetAttr(filepath, FileAttribute.Normal)
        Catch ex As Exception
        End Try


        Try
            Dim fi As New System.IO.FileInfo(filepath)
            fi.Attributes = System.IO.FileAttributes.Normal
        Catch ex As Exception
        End Try
        Try
            System.IO.File.SetAttributes(filepath, System.IO.FileAttributes.Normal)
        Catch ex As Exception
        End Try
    End Sub

    Public Sub set_folder_attrib(ByVal folderpath As String)
        Try
            SetAttr(folderpath, FileAttribute.Normal)
        Catch ex As Exception
        End Try
        

        Try
            Dim fi As New System.IO.DirectoryInfo(folderpath)
            fi.Attributes = System.IO.FileAttributes.Normal
        Catch ex As Exception
        End Try
        Try
            System.IO.File.SetAttributes(folderpath, System.IO.FileAttributes.Normal)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shares templist1 and GetFiles.filefoundfullname with deletefolder and deletetemp; only files
    ''' that GetFiles reports are reset.
    ''' </summary>
    Public Sub set_attrib_all_files_in_folder(ByVal fullfolderpath As String)
        Dim st As String
        Try
            Add_a_single_string_to_list("*.*", templist1)
            GetFiles.main(templist1, fullfolderpath, 1)
            For Each st In GetFiles.filefoundfullname
                set_file_attrib(st)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The copy is skipped entirely when the destination folder exists, so an existing backup is
    ''' never merged or overwritten.
    ''' </summary>
    Public Sub Backup_folder_start(ByVal source_dir_path As String, ByVal destination_dir_Path As String)
        Try
            If My.Computer.FileSystem.DirectoryExists(destination_dir_Path) Then
            Else
                Copy_folder_Start(source_dir_path, destination_dir_Path)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Public Sub Copy_folder_Start(ByVal source_path As String, ByVal destination_path As String)
        Try
            My.Computer.FileSystem.CopyDirectory(source_path, destination_path, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Unlike Backupstart, the "\" separator is inserted here, so locations are passed without a
    ''' trailing backslash. An existing destination file is kept.
    ''' </summary>
    Public Sub Backup_file_start(ByVal filename As String, ByVal source_location As String, ByVal destination_location As String)
        Try
            If My.Computer.FileSystem.DirectoryExists(destination_location) Then
            Else
                My.Computer.FileSystem.CreateDirectory(destination_location)
            End If
            If My.Computer.FileSystem.FileExists((source_location + "\" + filename)) And Not My.Computer.FileSystem.FileExists(destination_location + "\" + filename) Then
                Copy_file_Start(source_location + "\" + filename, (destination_location + "\" + filename))
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Sub Copy_file_Start(ByVal source_fullpath As String, ByVal destination_fullpath As String)
        Try
            My.Computer.FileSystem.CopyFile(source_fullpath, destination_fullpath, True)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The result goes to the shared strLatestFileName. DateTime(1000) is 1000 ticks after year 1,
    ''' so any real file is newer; an empty folder leaves strLatestFileName unchanged, and strict
    ''' &gt; keeps the first file enumerated when times tie. A missing folder makes GetFiles throw
    ''' to the caller.
    ''' </summary>
    Public Sub find_newest(ByVal X As String)

        Dim d As IO.DirectoryInfo = New IO.DirectoryInfo(X)
        Dim files As IO.FileInfo() = d.GetFiles("*.*")
        Dim file As IO.FileInfo
        Dim dtLastModified As New DateTime(1000)
        Dim strFileDate As String = String.Empty

        For Each file In files
            If file.LastWriteTime > dtLastModified Then
                strLatestFileName = file.Name
                strFileDate = file.LastWriteTime
                dtLastModified = file.LastWriteTime
            End If
        Next

     End Sub

    ''' <summary>
    ''' For example, "HKEY_CURRENT_USER\Software\Foo" is split into segments: the root name selects
    ''' CurrentUser, then "Software" and "Foo" are opened one level at a time. OpenSubKey without a
    ''' writable flag opens read-only, and the result is left in Final_regkey.
    ''' </summary>
    Public Sub Convert_string_to_regkey(ByVal reg_path As String)
        Dim st As String
        Dim regkeypath As Microsoft.Win32.RegistryKey = Nothing
        Dim regkeypath1 As New List(Of String)
        Dim regkeyname1 As String
        Final_regkey = Nothing
        regkeypath1.Clear()
        regkeyname1 = Nothing
        Try
            For Each st In Split(reg_path, "\")
                regkeypath1.Add(st)
            Next
        Catch ex As Exception
        End Try
        Try
            For Each str As String In regkeypath1
                ' Roots are matched with Contains, so any segment containing a root name switches
                ' regkeypath back to that root.
                If str.Contains("HKEY_LOCAL_MACHINE") Then
                    regkeypath = My.Computer.Registry.LocalMachine
                ElseIf str.Contains("HKEY_CURRENT_USER") Then
                    regkeypath = My.Computer.Registry.CurrentUser
                ElseIf str.Contains("HKEY_CLASSES_ROOT") Then
                    regkeypath = My.Computer.Registry.ClassesRoot
                ElseIf str.Contains("HKEY_USERS") Then
                    regkeypath = My.Computer.Registry.Users
                Else
                    If regkeyname1 Is Nothing Then
                        regkeyname1 = str
                        ' A missing subkey makes OpenSubKey return Nothing; the next segment then
                        ' throws on Nothing, the loop stops and Final_regkey ends as Nothing. A
                        ' path that does not begin with a known root fails the same way at its
                        ' first segment.
                        regkeypath = regkeypath.OpenSubKey(str)

                    Else
                        regkeyname1 = regkeyname1 + "\" + str
                        regkeypath = regkeypath.OpenSubKey(str)
                    End If

                End If
            Next
        Catch ex As Exception
        End Try
        If Not regkeypath Is Nothing Then
            Final_regkey = regkeypath
        Else
            Final_regkey = Nothing
        End If


    End Sub
End Module

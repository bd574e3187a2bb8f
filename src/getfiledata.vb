' Searches file contents for terms and records every line that contains any of them, with the
' file's path, folder, name and size, in five public parallel lists. main resets state and loads
' the terms, exclusion strings and optional custom term into Startup's shared lists. It then
' searches the root folder's files and walks the subfolders through getDirs_if_listable and
' getDirs. Each folder is skipped when its path contains an exclusion string and is otherwise read
' file by file in searchfile. Replace_in_file rewrites a file's whole text with every occurrence
' of one string replaced.
Imports System
Imports System.IO

Module getfiledata

    Dim files() As FileInfo
    Public file_data_found_fullname As New List(Of String)
    Public file_data_found_dirpath As New List(Of String)
    Public file_Data_foundName As New List(Of String)
    Public file_Data_found_line As New List(Of String)
    Public file_Data_found_length As New List(Of String)

    Sub main(ByVal search_terms As List(Of String), ByVal dirpath As String, ByVal SubDir As Integer)
        clear()
        Transfer_a_list_to_another_variable(search_terms, Startup.textall)
        Transfer_a_list_to_another_variable(Update_Version.db_for_exception, Startup.Exception_all)
        If Startup.Custom_Find = Nothing Then
        Else
            Startup.textall.Add(Startup.Custom_Find_for_files)
        End If
        searchfile(dirpath)
        getDirs_if_listable(dirpath, SubDir)
        Update_Status_Bar("")
    End Sub

    Private Sub clear()
        Startup.textall.Clear()
        Startup.Exception_all.Clear()
        files = Nothing
        file_data_found_fullname.Clear()
        file_data_found_dirpath.Clear()
        file_Data_foundName.Clear()
        file_Data_found_line.Clear()
        file_Data_found_length.Clear()
    End Sub

    Private Sub getDirs_if_listable(ByVal dirpath As String, ByVal SubDir As Integer)
        Dim value As Integer = 0
        Try
            ' Finishing the enumeration only proves that GetDirectories did not throw. A missing
            ' or unreadable root leaves value at 0, so no subfolder is visited.
            For Each folder As String In Directory.GetDirectories(dirpath)
            Next
            value = 1
        Catch e As Exception
            value = 0
        End Try

        If value = 1 Then
            getDirs(dirpath, SubDir)
        End If
    End Sub

    Private Sub getDirs(ByVal dirpath As String, ByVal SubDir As Integer)
        If My.Computer.FileSystem.DirectoryExists(dirpath) Then
            Try
                For Each folder As String In Directory.GetDirectories(dirpath)
                    Dim dirinfo As New DirectoryInfo(folder)
                    For Each exp As String In Startup.Exception_all
                        If dirinfo.FullName.ToLower.Contains(exp.ToLower) _
                            AndAlso exp.ToLower <> " " _
                            AndAlso exp.ToLower <> Nothing Then
                            Startup.pass = 1
                        End If
                    Next
                    If Startup.pass = 1 Then
                        Startup.pass = 0
                    Else
                        searchfile(folder)
                        Update_Status_Bar(folder)
                        Status_Count()
                        If SubDir = 1 Then
                            Try
                                getDirs(folder, SubDir)
                            Catch ex As Exception

                            End Try
                        End If
                    End If
                Next
            Catch e As UnauthorizedAccessException

            Catch e As ArgumentNullException

            Catch e As DirectoryNotFoundException

            Catch e As FileNotFoundException
            End Try
        End If
    End Sub

    Private Sub searchfile(ByVal dir As String)
        Try
            Dim di As New DirectoryInfo(dir)
            ' Every file is read whatever its name or extension, because no pattern is passed.
            files = di.GetFiles()
            For Each found_file As FileInfo In files
                ' Each file has its own Try, so a file that cannot be read is skipped and the
                ' search goes on with the remaining files in this folder.
                Try
                    ' ReadAllLines loads the whole file into memory before any line is checked.
                    Dim AllLines As String() = File.ReadAllLines(found_file.FullName)
                    For Each Line As String In AllLines
                        For Each txt As String In Startup.textall
                            ' Matching ignores case and adds one entry per line and term pair, so
                            ' a line containing two terms is recorded twice. An empty term matches
                            ' every line.
                            If Line.ToLower.Contains(txt.ToLower) Then
                                Update_Status_Bar("Yes we got: " & txt & ": into this line :" & Line & " : in this path : " & found_file.FullName)
                                file_data_found_fullname.Add(found_file.FullName)
                                file_data_found_dirpath.Add(found_file.DirectoryName)
                                file_Data_foundName.Add(found_file.Name)
                                file_Data_found_line.Add(Line)
                                ' Length is a Long stored as text by implicit conversion.
                                file_Data_found_length.Add(found_file.Length)
                            End If
                        Next
                    Next
                Catch ex As Exception
                End Try
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Replace_in_file(ByVal fullname As String, ByVal oldstring As String, ByVal newstring As String)
        ' String.Replace is case-sensitive and replaces every occurrence. False overwrites rather
        ' than appends, so the whole file is rewritten even when nothing changes.
        My.Computer.FileSystem.WriteAllText(fullname, My.Computer.FileSystem.ReadAllText(fullname).Replace(oldstring, newstring), False)
    End Sub
End Module

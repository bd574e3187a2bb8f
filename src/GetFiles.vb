' Finds files whose names match wildcard patterns in a folder and, optionally, in every nested
' folder, and collects the results into four public lists. main resets state and copies the
' patterns and exclusion strings into Startup's shared lists. It adds the custom pattern when one
' is set, searches the root folder's own files, and then walks the subfolders. getDirs skips any
' folder whose full path contains an exclusion string, searches the rest with every pattern and
' recurses when SubDir is 1. searchfile is the only writer of the result lists, and errors are
' swallowed, so a bad folder just yields no entries.
Imports System.IO

Module GetFiles

    Dim files() As FileInfo
    ''' <summary>
    ''' The four lists are parallel: index i in each describes the same file, because searchfile
    ''' appends to all four together.
    ''' </summary>
    Public filefoundfullname As New List(Of String)
    Public filefounddirpath As New List(Of String)
    Public filefoundName As New List(Of String)
    Public filefoundlength As New List(Of String)

    Sub main(ByVal search_terms As List(Of String), ByVal dirpath As String, ByVal SubDir As Integer)
        clear()
        Transfer_a_list_to_another_variable(search_terms, Startup.textall)
        Transfer_a_list_to_another_variable(Update_Version.db_for_exception, Startup.Exception_all)
        ' The extra pattern is added only when Startup.Custom_Find is set, and from then on it is
        ' searched like any other term.
        If Startup.Custom_Find = Nothing Then
        Else
            Startup.textall.Add(Startup.Custom_Find_for_files)
        End If
        ' The root folder's files are searched here, before the walk, because getDirs only
        ' searches the folders it finds below its argument.
        For Each term As String In Startup.textall
            searchfile(term, dirpath)
        Next
        getDirs_if_listable(dirpath, SubDir)
        Update_Status_Bar("")
    End Sub

    Private Sub clear()
        Startup.textall.Clear()
        Startup.Exception_all.Clear()
        files = Nothing
        filefoundfullname.Clear()
        filefounddirpath.Clear()
        filefoundName.Clear()
        filefoundlength.Clear()
    End Sub

    ''' <summary>
    ''' Probes whether the root's subfolders can be listed. GetDirectories throws on a missing or
    ''' unreadable folder, which leaves value at 0 and skips the walk entirely.
    ''' </summary>
    Private Sub getDirs_if_listable(ByVal dirpath As String, ByVal SubDir As Integer)
        Dim value As Integer = 0
        Try
            For Each folder As String In Directory.GetDirectories(dirpath)
                Exit For   ' executes at most once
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
                            ' Startup.pass is shared state that marks the current folder as
                            ' excluded; one matching exclusion string is enough.
                            Startup.pass = 1
                        End If
                    Next
                    ' An excluded folder is neither searched nor descended into, so the exclusion
                    ' "temp" drops C:\Data\Temp and everything under it. Resetting pass here stops
                    ' the flag from carrying over to the next sibling.
                    If Startup.pass = 1 Then
                        Startup.pass = 0
                    Else
                        For Each term As String In Startup.textall
                            If term Is Nothing Then
                            Else
                                searchfile(term, folder)
                            End If
                        Next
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
            Catch e As Exception

            End Try
        End If
    End Sub

    Private Sub searchfile(ByVal pattern As String, ByVal dirpath As String)
        Try
            Dim di As New DirectoryInfo(dirpath)
            ' The pattern is a GetFiles wildcard such as "*.txt". Lowercasing it does not narrow
            ' the matches, because Windows file names compare without case.
            files = di.GetFiles(pattern.ToLower)
            For Each file As FileInfo In files
                filefoundfullname.Add(file.FullName)
                filefounddirpath.Add(file.DirectoryName)
                filefoundName.Add(file.Name)
                ' Length is a Long stored into a string list by implicit conversion, so a
                ' 2048-byte file is kept as "2048".
                filefoundlength.Add(file.Length)
            Next
        Catch ex As Exception

        End Try
    End Sub
End Module

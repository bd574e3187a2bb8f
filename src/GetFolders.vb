' Finds folders whose names contain any search term, walking the tree below a starting path and
' filling public lists with each match's full path and name. main copies the terms and exclusion
' strings into Startup's shared lists. getdirs then checks each subfolder against the exclusions,
' tests its name with match_folder_name and recurses when SubDir is 1. The starting folder itself
' is never tested, only the folders below it.
Imports System
Imports System.IO

Module GetFolders

    Dim filename2 As StreamReader
    Dim dirpath As String
    Dim diar2 As Integer
    Dim di As DirectoryInfo
    Dim di1 As DirectoryInfo
    Dim files() As FileInfo
    Dim file As FileInfo
    Public dirfoundfullname As New List(Of String)
    Public dirfounddirpath As New List(Of String)
    Public dirfoundName As New List(Of String)

    Sub main(ByVal search_terms As List(Of String), ByVal mainpath As String, ByVal SubDir As Integer)
        clear()
        Transfer_a_list_to_another_variable(search_terms, Startup.textall)
        Transfer_a_list_to_another_variable(Update_Version.db_for_exception, Startup.Exception_all)
        getdirs(mainpath, SubDir)
        Update_Status_Bar("")
    End Sub

    Private Sub clear()
        Startup.textall.Clear()
        dirfoundfullname.Clear()
        dirfoundName.Clear()
    End Sub

    Sub getdirs(ByVal mainpath As String, ByVal SubDir As Integer)
        If My.Computer.FileSystem.DirectoryExists(mainpath) Then
            ' No Try guards this listing, so an unreadable starting folder throws out of main. In
            ' nested calls the exception reaches the Try around the recursive call, which drops
            ' only that subtree while the parent's loop goes on.
            For Each folder As String In Directory.GetDirectories(mainpath)
                Dim dirinfo As New DirectoryInfo(folder)
                For Each exp As String In Startup.Exception_all
                    If dirinfo.FullName.ToLower.Contains(exp.ToLower) _
                        AndAlso exp.ToLower <> " " _
                        AndAlso exp.ToLower <> Nothing Then
                        Startup.pass = 1
                    End If
                Next
                ' Excluded folders are skipped along with everything beneath them. pass is reset
                ' here so the next folder starts unmarked.
                If Startup.pass = 1 Then
                    Startup.pass = 0
                Else
                    For Each term As String In Startup.textall
                        match_folder_name(term, dirinfo)
                    Next
                    Update_Status_Bar(dirinfo.ToString)
                    Status_Count()
                    If SubDir = 1 Then
                        Try
                            getdirs(folder, SubDir)
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub match_folder_name(ByVal term As String, ByVal dirInfo As DirectoryInfo)
        Try
            If My.Computer.FileSystem.DirectoryExists(dirInfo.FullName) = True Then
                ' Only the folder's own name is compared, ignoring case: the term "log" matches
                ' C:\App\Logs but not C:\Log\Sub, whose name is Sub. A folder that matches two
                ' terms is added twice.
                If dirInfo.Name.ToLower.IndexOf(term.ToLower) > -1 _
                AndAlso term.ToLower <> " " _
                AndAlso term.ToLower <> Nothing Then
                    dirfoundfullname.Add(dirInfo.FullName)
                    dirfoundName.Add(dirInfo.Name)
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

End Module

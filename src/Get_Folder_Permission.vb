''' <summary>
''' Same steps as Get_File_Permission, but takeown and subinacl also cover everything inside the
''' folder.
''' </summary>
Module Get_Folder_Permission
    '// Folder Permission
    Public Sub main(ByVal folderpath As String)
        '// Attempt to gain permission

        '// Add Quotation Marks so that file/folder path with spaces can work fine
        Dim this_item_path As String = ("""" + Replace(folderpath, """", "") + """")

        ' Each attribute reset has its own Try, so one that fails does not stop the later steps.
        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            FileSystem.SetAttr(folderpath, FileAttribute.Normal) '//This Line Of Code Is Used To Solve Read Only Attribute Problem v3
            '//-----------------------------------------------------------------
        Catch ex As Exception
        End Try

        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            Dim my_info As New IO.DirectoryInfo(folderpath)
            my_info.Attributes = IO.FileAttributes.Normal '// Remove Read Only Attribute
            '//-----------------------------------------------------------------
        Catch ex As Exception
        End Try

        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            IO.File.SetAttributes(folderpath, IO.FileAttributes.Normal) '//Increases chance of deletion
            '//-----------------------------------------------------------------

        Catch ex As Exception
        End Try

        ' /R takes ownership of every item below the folder, and /D Y answers yes to the prompts
        ' takeown would otherwise show for folders it cannot list.
        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            Shell("takeown /F " & this_item_path & " /A /R /D Y", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant administrators:f", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant system:f", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant " & Environment.UserName & ":f", AppWinStyle.Hide, True)
        Catch ex As Exception
        End Try

        ' /subdirectories makes subinacl apply the owner and grants to the folder's contents as
        ' well.
        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            Shell("subinacl.exe /subdirectories " & this_item_path & " /setowner=administrators", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subdirectories " & this_item_path & " /grant=administrators=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subdirectories " & this_item_path & " /grant=system=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subdirectories " & this_item_path & " /grant=" & Environment.UserName & "=f", AppWinStyle.Hide, True)

            '//-----------------------------------------------------------------
        Catch ex As Exception
        End Try
        '//wait a litte
        Delay(1.0!) '//reduce time to to 1 second
        '//close subinacl process
        Kill_Process_If_Contains("subinacl")

    End Sub
End Module

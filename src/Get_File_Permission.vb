''' <summary>
''' Clears a file's attributes and gives Administrators, SYSTEM and the current user full control
''' over it so it can be deleted.
''' </summary>
Module Get_File_Permission
    '///////////////////////////////////////////////////////////////////
    '// File Permission
    Public Sub main(ByVal filepath As String)

        'Attempt to Get filepath permission

        '// Add Quotation Marks so that file/folder path with spaces can work fine
        Dim this_item_path As String = ("""" + Replace(filepath, """", "") + """")

        ' The three attribute resets each have their own Try, so if one fails the next ones still
        ' run.
        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            FileSystem.SetAttr(filepath, FileAttribute.Normal) '//This Line Of Code Is Used To Solve Read Only Attribute Problem v3
            '//-----------------------------------------------------------------

        Catch ex As Exception
        End Try

        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            Dim My_Info As New IO.FileInfo(filepath)
            My_Info.Attributes = IO.FileAttributes.Normal '// Remove Read Only Attribute
            '//-----------------------------------------------------------------
        Catch ex As Exception
        End Try

        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            IO.File.SetAttributes(filepath, IO.FileAttributes.Normal) '//Increases chance of deletion
            '//-----------------------------------------------------------------

        Catch ex As Exception
        End Try


        ' Shell waits for each command to end, so ownership is taken before the grants are made;
        ' takeown with /A makes the Administrators group the owner.
        Try

            '//-----------------------------------------------------------------
            'Apply Permission
            '//kesalahan anda apabila menuliskan "takeown /f " di mana ruang selepas f bukan suatu kesalahan
            '//-----------------------------------------------------------------
            Shell("takeown /f " & this_item_path & " /A", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant administrators:f", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant system:f", AppWinStyle.Hide, True)
            Shell("icacls " & this_item_path & " /grant " & Environment.UserName & ":f", AppWinStyle.Hide, True)
        Catch ex As Exception
        End Try

        ' If subinacl.exe cannot be started, the Catch skips the rest of this block, but the
        ' takeown and icacls grants above still apply.
        Try
            '//-----------------------------------------------------------------
            'Apply Permission
            Shell("subinacl.exe /file " & this_item_path & " /setowner=administrators", AppWinStyle.Hide, True)
            Shell("subinacl.exe /file " & this_item_path & " /grant=administrators=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /file " & this_item_path & " /grant=system=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /file " & this_item_path & " /grant=" & Environment.UserName & "=f", AppWinStyle.Hide, True)
            '//-----------------------------------------------------------------
        Catch ex As Exception
        End Try
        '//wait a litte
        Delay(1.0!) '//reduce time to 1 second
        '//close subinacl process
        Kill_Process_If_Contains("subinacl") '//This Killing Process cause the increase of processing power and costs some programs to restart if necessary

    End Sub


End Module

''' <summary>
''' Changes owner and access on a registry key and its subkeys with subinacl; no .NET registry API
''' is used here.
''' </summary>
Module Get_Reg_Permission
    '///////////////////////////////////////////////////////////////////
    '// Registry Permission 
    Public Sub main(ByVal regkeypath As String)

        '// Add Quotation Marks so that file/folder path with spaces can work fine
        Dim this_item_path As String = ("""" + Replace(regkeypath, """", "") + """")
        Try

            '//-----------------------------------------------------------------
            'Apply Permission
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /setowner=administrators", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=administrators=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=system=f", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=" & Environment.UserName & "=f", AppWinStyle.Hide, True)

            '//-----------------------------------------------------------------
            '//wait a litte
            Delay(1.0!) '//reduce time to to 1 second
        Catch ex As Exception
        End Try
        '//wait a litte
        Delay(1.0!) '//reduce time to to 1 second
        '//close subinacl process
        Kill_Process_If_Contains("subinacl")

    End Sub
    'only owner having read control for the registry key
    Public Sub read_only(ByVal regkeypath As String)

        '//.add quotation marks if we have a string containing space inside it so it can be recognized as a whole string
        Dim this_item_path As String = ("""" + Replace(regkeypath, """", "") + """")
        Try

            '//-----------------------------------------------------------------
            'Apply Permission
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /setowner=administrators", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=administrators=r", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=users=r", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=system=r", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=everyone=r", AppWinStyle.Hide, True)
            Shell("subinacl.exe /subkeyreg " & this_item_path & " /grant=" & Environment.UserName & "=r", AppWinStyle.Hide, True)

            '//-----------------------------------------------------------------

        Catch ex As Exception
        End Try
        '//wait a litte
        Delay(1.0!) '//reduce time to to 1 second
        '//close subinacl process
        Kill_Process_If_Contains("subinacl")

    End Sub
End Module

''' <summary>
''' Reopens a registry key with write access and publishes it as Startup.uni_regkey. match splits
''' the key's full name, maps the hive segment to its root key and joins the remaining segments into
''' a relative path, then opens that path from the hive. Any exception is swallowed in main, which
''' leaves Startup.uni_regkey at its previous value.
''' </summary>
Module Get_True

    Dim regKey As Microsoft.Win32.RegistryKey
    Dim parent_path As String
    Dim multi_words As New List(Of String)

    Sub main(ByVal key As Microsoft.Win32.RegistryKey)
        Try
            match(key)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub match(ByVal key As Microsoft.Win32.RegistryKey)
        multi_words.Clear()
        parent_path = Nothing
        Dim parent_key As String
        ' For HKEY_USERS\S\Run, the split gives three words: the first selects Users and the other
        ' two build parent_path "S\Run".
        For Each parent_key In Split(key.Name, "\", -1)
            multi_words.Add(parent_key)
        Next
        For Each word As String In multi_words
            If word.Contains("HKEY_LOCAL_MACHINE") Then
                regKey = My.Computer.Registry.LocalMachine
            ElseIf word.Contains("HKEY_CURRENT_USER") Then
                regKey = My.Computer.Registry.CurrentUser
            ElseIf word.Contains("HKEY_CLASSES_ROOT") Then
                regKey = My.Computer.Registry.ClassesRoot
            ElseIf word.Contains("HKEY_USERS") Then
                regKey = My.Computer.Registry.Users
            ElseIf parent_path Is Nothing Then
                parent_path = word
            Else
                parent_path = parent_path & "\" & word
            End If
        Next
        ' True requests write access. A path that does not exist yields Nothing, and that Nothing
        ' is then stored in Startup.uni_regkey.
        regKey = regKey.OpenSubKey(parent_path, True)
        Startup.uni_regkey = regKey
        regKey = Nothing
        parent_path = Nothing
        multi_words.Clear()
    End Sub
End Module

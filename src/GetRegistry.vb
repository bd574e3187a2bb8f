' Searches the registry under a given key for terms in key names, value names and value data,
' collecting hits in public parallel lists. main resets state and copies the terms into
' Startup.textall. SearchKey then tests the current key with the finders chosen by SearchType and
' recurses into subkeys. Key-name hits store the opened parent key and the leaf name, value-name
' hits store the key and the value name, and data hits store the key, value name and data text in
' three index-aligned lists. A failure on any one key or value is swallowed, so that item just
' yields no entry.
Imports Microsoft
Imports Microsoft.Win32
Imports System

Module GetRegistry

    Dim regKey As Microsoft.Win32.RegistryKey
    Dim value As Object
    Dim parent_path As String
    Dim counter As Integer = 0
    ''' <summary>
    ''' count1 limits the depth when subkeys are not wanted; SearchKey explains how.
    ''' </summary>
    Dim count1 As Integer = 0
    Dim splitwords As New List(Of String)
    Public found_regkey_path As New List(Of Microsoft.Win32.RegistryKey)
    Public found_regkey_name As New List(Of String)
    Public found_value_path As New List(Of Microsoft.Win32.RegistryKey)
    Public found_value_name As New List(Of String)
    Public found_value_data_path As New List(Of Microsoft.Win32.RegistryKey)
    Public found_value_data_name As New List(Of String)
    Public found_value_data_data As New List(Of String)

    Sub main(ByVal search_terms As List(Of String), ByVal key As Microsoft.Win32.RegistryKey, ByVal SearchType As Integer, ByVal SubDir As Integer)
        clear()
        Transfer_a_list_to_another_variable(search_terms, Startup.textall)
        SearchKey(key, SearchType, SubDir)
    End Sub

    Private Sub clear()
        Startup.textall.Clear()
        regKey = Nothing
        count1 = 0
        found_regkey_path.Clear()
        found_regkey_name.Clear()
        found_value_path.Clear()
        found_value_name.Clear()
        found_value_data_path.Clear()
        found_value_data_name.Clear()
        found_value_data_data.Clear()
    End Sub

    ''' <summary>
    ''' SearchType arrives from main as an Integer and is converted to its decimal text, so each
    ''' digit selects a finder. For example, 13 becomes "13", which runs the key-name search and
    ''' both data searches but not the value-name search.
    ''' </summary>
    Private Sub SearchKey(ByVal key As Microsoft.Win32.RegistryKey, ByVal SearchType As String, ByVal SubDir As Integer)
        If key Is Nothing Then
            Return
        End If
        Update_Status_Bar(key.Name)
        Status_Count()
        For Each term As String In Startup.textall
            If SearchType.Contains("1") Then
                Find_Key_Name(term, key)
            End If
            If SearchType.Contains("2") Then
                Find_Value_Name(term, key)
            End If
            If SearchType.Contains("3") Then
                Find_Value_Data(term, key)
                Find_Key_Root(term, key)
            End If
        Next

        ' With SubDir above 0, count1 is zeroed at every key, so all levels are walked. With
        ' SubDir 0, clear() leaves count1 at 0, so the root lists its subkeys and raises count1 to
        ' 1 before the first recursive call. Each child then sees count1 above 0 and stops, so
        ' only the root and its direct subkeys are searched.
        If SubDir > 0 Then
            count1 = 0
        End If
        If count1 <= 0 Then
            For Each subKey As String In key.GetSubKeyNames
                count1 = count1 + 1
                Try
                    ' A subkey that no longer exists yields Nothing, which the guard at the top of
                    ' SearchKey returns on. A denied subkey throws and is skipped here.
                    SearchKey(key.OpenSubKey(subKey), SearchType, SubDir)
                Catch ex As Exception

                End Try

            Next
        End If
    End Sub

    Private Sub Find_Key_Name(ByVal text As String, ByVal key As Microsoft.Win32.RegistryKey)
        Try
            If key.Name.ToLower.IndexOf(text.ToLower) > -1 _
                AndAlso text.ToLower <> " " _
                AndAlso text.ToLower <> Nothing _
                AndAlso key.Name.ToLower.LastIndexOf(text.ToLower) > -1 Then
                splitwords.Clear()
                parent_path = Nothing
                counter = 0
                Dim parent_key As String
                For Each parent_key In Split(key.Name, "\", -1)
                    splitwords.Add(parent_key)
                Next
                ' A hit is recorded only when the last path segment contains the term. For
                ' HKEY_CURRENT_USER\Software\Foo and the term "foo", the hive segment selects
                ' CurrentUser, "Software" builds parent_path, and "Foo" at the last index opens
                ' Software and records it with the name Foo. If the term occurs only in a middle
                ' segment, the leaf is folded into parent_path and nothing is added.
                For Each word As String In splitwords
                    If word.Contains("HKEY_LOCAL_MACHINE") Then
                        regKey = My.Computer.Registry.LocalMachine
                    ElseIf word.Contains("HKEY_CURRENT_USER") Then
                        regKey = My.Computer.Registry.CurrentUser
                    ElseIf word.Contains("HKEY_CLASSES_ROOT") Then
                        regKey = My.Computer.Registry.ClassesRoot
                    ElseIf word.Contains("HKEY_USERS") Then
                        regKey = My.Computer.Registry.Users
                    ElseIf word.ToLower.IndexOf(text.ToLower) > -1 _
                        AndAlso counter = (splitwords.Count - 1) Then
                        ' The parent key is opened read-only. A key right under a hive has the hive
                        ' itself as its parent.
                        If parent_path IsNot Nothing Then
                            regKey = regKey.OpenSubKey(parent_path)
                        End If
                        found_regkey_path.Add(regKey)
                        found_regkey_name.Add(word)
                        regKey = Nothing
                        parent_path = Nothing
                    ElseIf parent_path Is Nothing Then
                        parent_path = word
                    Else
                        parent_path = parent_path & "\" & word
                    End If
                    counter = counter + 1
                Next
                regKey = Nothing
                counter = 0
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub Find_Value_Name(ByVal text As String, ByVal key As Microsoft.Win32.RegistryKey)
        Try
            For Each valueName As String In key.GetValueNames
                If valueName.ToLower.IndexOf(text.ToLower) > -1 _
                    AndAlso text.ToLower <> " " _
                    AndAlso text.ToLower <> Nothing Then
                    found_value_path.Add(key)
                    found_value_name.Add(valueName)
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Find_Key_Root(ByVal text As String, ByVal key As Microsoft.Win32.RegistryKey)
        Try
            ' The empty name reads the key's default value. Because it is assigned to a String,
            ' numeric data is converted to text, while other kinds can throw and are skipped by
            ' the Catch.
            Dim Default_value As String = key.GetValue("")
            If Default_value = Nothing Then
            Else
                If Default_value.ToLower.Contains(text.ToLower) _
                AndAlso text.ToLower <> " " _
                AndAlso text.ToLower <> Nothing Then
                    found_value_data_path.Add(key)
                    found_value_data_name.Add("(Default)")
                    found_value_data_data.Add(Default_value)
                End If
            End If
            Default_value = Nothing
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Find_Value_Data(ByVal text As String, ByVal key As Microsoft.Win32.RegistryKey)
        ' No Try guards GetValueNames, so a key whose value names cannot be read throws out
        ' through SearchKey. The Try around the parent's recursive call then skips that key's
        ' subtree, and at the root the exception escapes main.
        For Each valueName As String In key.GetValueNames
            Try
                Dim objValue As Object
                objValue = key.GetValue(valueName)
                ' ToString turns the data into text for matching. A value whose data is Nothing
                ' throws here and is skipped by the Catch.
                If objValue.ToString.ToLower.Contains(text.ToLower) _
                    AndAlso objValue Is Nothing = False _
                    AndAlso text.ToLower <> " " _
                    AndAlso text.ToLower <> Nothing Then
                    found_value_data_path.Add(key)
                    found_value_data_name.Add(valueName)
                    found_value_data_data.Add(objValue.ToString)
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

End Module

''' <summary>
''' Finds shortcut files in the desktop, Quick Launch and Start Menu folders, choosing the folder
''' set by oscheck.OS_Version, and checks each one's arguments against the add-on names from
''' db_for_addons_name. On a case-insensitive match the shortcut's path goes to finishedlogs and the
''' .lnk is saved again with its target kept and its arguments cleared. GetTarget sets the module
''' fields filename and GetTargetpath before calling find, and Createlnk reads them, so this order
''' must hold. clear empties dirpathlist before setvar refills it, so repeated runs do not scan a
''' folder twice.
''' </summary>
Module Shortcut
    Dim dirpathlist As New List(Of String)
    Dim path1 As String = Nothing
    Dim adnames_all As New List(Of String)
    Public Sub main()
        Transfer_a_list_to_another_variable(db_for_addons_name, adnames_all)
        Delay("1")
        clear()
        Startline("Shortcuts")
        setvar()
        startshortcut()
    End Sub
    Private Sub clear()
        dirpathlist.Clear()
        path1 = Nothing
    End Sub
    Private Sub setvar()
        dirpathlist.Add(Environment.GetEnvironmentVariable("appdata") + "\Microsoft\Internet Explorer\Quick Launch\")
        dirpathlist.Add(Environment.GetEnvironmentVariable("userprofile") + "\desktop\")
        Try
            ' When OS_Version is 1, the profile-based Start Menu and desktop folders are added;
            ' any other value uses the public and programdata folders.
            If oscheck.OS_Version = 1 Then

                dirpathlist.Add(Environment.GetEnvironmentVariable("userprofile") + "\Start Menu\Programs\")
                dirpathlist.Add(Environment.GetEnvironmentVariable("ALLUSERSPROFILE") + "\Start Menu\")
                dirpathlist.Add(Environment.GetEnvironmentVariable("ALLUSERSPROFILE") + "\desktop\")
            Else
                dirpathlist.Add(Environment.GetEnvironmentVariable("public") + "\desktop\")
                dirpathlist.Add(Environment.GetEnvironmentVariable("programdata") + "\Microsoft\Windows\Start Menu\")
                dirpathlist.Add(Environment.GetEnvironmentVariable("programdata") + "\Start Menu\")
                dirpathlist.Add(Environment.GetEnvironmentVariable("appdata") + "\Microsoft\Windows\Start Menu\Programs\")
            End If

        Catch ex As Exception
            ' The two folders added before the Try are kept, so scanning still covers Quick Launch
            ' and the user desktop.
            failedlogs.Add("Get OS status // Error While finding OS status:- " + ex.Message)
        End Try
    End Sub
    Dim oldfilename As String
    Private Sub startshortcut()
        oldfilename = "*.lnk"
        getfileandpath()
    End Sub

    Private Sub getfileandpath()
        Dim dirpath, filefound1 As String
        For Each dirpath In dirpathlist
            Add_a_single_string_to_list("*.lnk", templist1)
            GetFiles.main(templist1, dirpath, 1)
            ' Reads filefoundfullname right after GetFiles.main for this folder, so each folder's
            ' .lnk files are handled before the next folder is listed.
            For Each filefound1 In filefoundfullname
                GetTarget(filefound1)
            Next
        Next
    End Sub
    Dim GetTargetpath, getstartin, getcomments, filename As String
    Function GetTarget(ByVal strPath As String) As String
        ' Any failure while opening or reading the shortcut jumps to catch1, returning "Error
        ' occured." and skipping find for that file.
        On Error GoTo catch1
        Dim shellapp, shortcutlink As Object
        Dim getarguments As String

        shellapp = CreateObject("WScript.Shell")

        shortcutlink = shellapp.CreateShortcut(strPath)
        GetTarget = shortcutlink.TargetPath

        GetTargetpath = shortcutlink.TargetPath
        getarguments = shortcutlink.arguments
        getstartin = shortcutlink.WorkingDirectory
        getcomments = shortcutlink.Description

        filename = strPath
        find(getarguments)

        shortcutlink = Nothing
        shellapp = Nothing

        Exit Function
catch1:
        GetTarget = "Error occured."
    End Function
    Dim link As String
    Private Sub find(ByVal arrg As String)
        Dim addonname As String
        link = filename
        Try
            Dim findone As Object
            findone = CreateObject("Wscript.Shell").createshortcut(link)
            For Each addonname In adnames_all
                ' A substring match with both sides lowercased: arguments "-start MyBar" match the
                ' name "mybar". Exit For stops after the first hit, so a shortcut is logged and
                ' rewritten only once.
                If arrg.ToLower.Contains(addonname.ToLower) Then
                    finishedlogs.Add(link)
                    Createlnk()
                    Exit For
                End If
            Next
            findone = Nothing
        Catch ex As Exception
        End Try

    End Sub

    Public Sub Createlnk()
        Dim newShortcut As Object
        Try
            Dim objShell As Object = CreateObject("WScript.Shell")
            newShortcut = objShell.CreateShortcut(filename)

            ' Keeps the target read earlier and sets arguments to Nothing; Save overwrites the
            ' same .lnk file, and any failure is swallowed.
            newShortcut.TargetPath = GetTargetpath
            newShortcut.arguments = Nothing
            newShortcut.Save()
        Catch ex As Exception
        End Try

    End Sub
End Module

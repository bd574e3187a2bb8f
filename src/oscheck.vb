''' <summary>
''' Finds the Windows version and the bits of the running system. OS_Version is 1 for XP (5.x),
''' 2 for Vista (6.0), 3 for 7 (6.1) and 4 for 8 (6.2) or anything newer. Before main runs it is
''' 0, so the searches skip the version-dependent folders.
''' </summary>
Module oscheck
    Public OS_Version As Integer = 0
    Public bits As String = Nothing

    Sub main()
        Dim version As Version = Environment.OSVersion.Version
        If version.Major < 6 Then
            OS_Version = 1
        ElseIf version.Major = 6 AndAlso version.Minor = 0 Then
            OS_Version = 2
        ElseIf version.Major = 6 AndAlso version.Minor = 1 Then
            OS_Version = 3
        Else
            OS_Version = 4
        End If
        If Environment.Is64BitOperatingSystem Then
            bits = "64"
        Else
            bits = "32"
        End If
    End Sub
End Module

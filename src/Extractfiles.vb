''' <summary>
''' Writes three embedded executables to disk: two into the home directory and one into
''' Windows\System32 on the home drive. Each write has its own empty Catch, so a failed write is
''' skipped silently and the others still run.
''' </summary>
Module Extractfiles
    Sub main()
        Try : System.IO.File.WriteAllBytes(Startup.Home_Directory + "\ARTP2.exe", My.Resources.ARTP2) : Catch ex As Exception : End Try
        Try : System.IO.File.WriteAllBytes(Startup.Home_Directory + "\ARTP3.exe", My.Resources.ARTP3) : Catch ex As Exception : End Try
        Try
            ' The homedrive variable holds only the drive, for example "C:", so this becomes
            ' "C:\Windows\System32".
            Dim driveDirectory As String = System.Environment.GetEnvironmentVariable("homedrive") + "\Windows\System32"
            System.IO.File.WriteAllBytes(driveDirectory + "\subinacl.exe", My.Resources.subinacl)
        Catch ex As Exception : End Try
    End Sub
End Module

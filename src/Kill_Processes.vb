''' <summary>
''' Ends running processes by a part of their name, ignoring case.
''' </summary>
Module Kill_Processes
    ''' <summary>
    ''' A process that cannot be ended, or has already ended, is passed over.
    ''' </summary>
    Public Sub Kill_Process_If_Contains(ByVal name As String)
        For Each p As Process In Process.GetProcesses()
            Try
                If p.ProcessName.ToLower.Contains(name.ToLower) Then
                    p.Kill()
                End If
            Catch ex As Exception
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Ends every process named after a start-up program of the term database, so that its files
    ''' can be removed.
    ''' </summary>
    Public Sub Kill_All_Processes()
        For Each startup_name As String In Update_Version.db_for_startup_name
            Kill_Process_If_Contains(startup_name)
        Next
    End Sub
End Module

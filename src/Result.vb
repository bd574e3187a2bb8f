''' <summary>
''' Steps through finishedlogs and failedlogs in turn, then calls form2.Show.
''' </summary>
Module Result
    Public Sub main()
        showresult()
    End Sub
    Private Sub showresult()
        Dim log1, log2 As String
        For Each log1 In finishedlogs
        Next
        For Each log2 In failedlogs
        Next
        form2.Show()
    End Sub
End Module

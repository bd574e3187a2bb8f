''' <summary>
''' Runs getfiledata over the browser profile path using the files terms, then copies each found
''' full path into Startup.checkbox_list_6. Paths already in that list are skipped, so repeated runs
''' do not add duplicates, and any exception ends the step silently.
''' </summary>
Module FileDataSearch

    Sub main()
        Try
            getfiledata.main(Update_Version.db_for_files_name, Startup.GoogleChrome_Profile_Path, 1)
            start_file_data_listing()
        Catch ex As Exception
        End Try
    End Sub
    Private Sub start_file_data_listing()

        ' Listing in each files found.
        For Each st As String In getfiledata.file_data_found_fullname
            If check_if_string_exist_in_list(st, Startup.checkbox_list_6) = True Then
                Continue For
            End If
            Startup.checkbox_list_6.Add(st)
        Next

    End Sub


End Module

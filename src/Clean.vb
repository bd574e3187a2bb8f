''' <summary>
''' Runs the cleanup on a BackgroundWorker and reports rising progress along the way. It closes
''' processes, takes permission on the hosts and tmphosts files and renames them to .old, then runs
''' the Firefox, Chrome and IE resets. When the scan found results, it deletes the selected files,
''' then folders, then registry value data, values and keys, in that order. It finishes with
''' clearall and activates form2. Each registry helper matches a checked item's text against
''' formatted key and name strings.
''' </summary>
Module Clean
	Public Sub main(ByVal worker As System.ComponentModel.BackgroundWorker)
		worker.ReportProgress(6, "Initializing")
		Functions.Delay(1)
		worker.ReportProgress(10, "Closing All Processes....")
		Kill_Processes.Kill_All_Processes()
		'check for hosts file
		Try
			If My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\hosts") = True Then
				' Permission is taken before the rename. Each file has its own Try, so a failure
				' on hosts does not stop the tmphosts step.
				Get_File_Permission.main(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\hosts")
				Functions.RenameStart(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\", "hosts", "hosts.old")
			End If
		Catch ex As Exception
		End Try

		'check for tmp hosts file
		Try
			If My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\tmphosts") = True Then
				Get_File_Permission.main(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\tmphosts")
				Functions.RenameStart(Environment.GetEnvironmentVariable("homedrive") & "\Windows\System32\drivers\etc\", "tmphosts", "tmphosts.old")
			End If
		Catch ex As Exception
		End Try
		' The browser resets run whatever the count; only the progress messages depend on it.
		If Not Scan_results_count = 0 Then
			worker.ReportProgress(15, "Restoring Mozilla Firefox")
		End If
		Firefox.main()
		If Not Scan_results_count = 0 Then
			worker.ReportProgress(20, "Restoring Google Chrome")
		End If

		Chrome.main()

		IE.main()
		If Not Scan_results_count = 0 Then
			'Runs the checklist 1 *****************This part has to be after removing hosts.old file
			worker.ReportProgress(30, "Removing Selected Files....")
			runcheckedbox1()
			'Runs the checklist 2
			worker.ReportProgress(40, "Removing Selected Folders....")
			runcheckedbox2()
			'Runs the checklist 5 *****************This part has to be before deleting regkeys
			worker.ReportProgress(60, "Removing Selected Registry - Value Data....")
			' This order goes from the innermost data, to values, to whole keys.
			runcheckedbox5()
			'Runs the checklist 4
			worker.ReportProgress(80, "Removing Selected Registry - Values....")
			runcheckedbox4()
			'Runs the checklist 3
			worker.ReportProgress(90, "Removing Registry - Keys....")
			runcheckedbox3()
		End If
		' This runs even when the scan count is zero.
		clearall()
		form2.Activate()
	End Sub
	Private Sub runcheckedbox1()
		Dim item As Object = Nothing
		For Each item In final_checkboxlist1
			deletefile_with_Permission(item)
		Next
	End Sub
	Private Sub runcheckedbox2()
		Dim item As Object = Nothing
		For Each item In final_checkboxlist2
			DeleteFolder_with_Permission(item)
		Next
	End Sub
	''' <summary>
	''' Every key in check_list_entry1 is tried with every subkey in check_list_entry11, not
	''' pairwise by index. The item must equal the lowercased "key : subkey"; for example "HKCU :
	''' Software\X" matches key HKCU with subkey Software\X. The first match deletes and leaves both
	''' inner loops, so each item removes at most one key.
	''' </summary>
	Private Sub runcheckedbox3()
		Dim item1 As Object = Nothing
		For Each item1 In final_checkboxlist3
			For Each Registry_Key_Object1 In check_list_entry1
				' Reset for each key, so the outer Exit For fires only after a match under that
				' key.
				Dim success As String = 0
				For Each Sub_key_Object1 In check_list_entry11
					If item1.Tolower.ToString = Registry_Key_Object1.ToString.ToLower & " : " & Sub_key_Object1.ToLower Then
						DeleteRegkey_with_permission(Registry_Key_Object1, Sub_key_Object1)
						success = 1
						Exit For
					End If
				Next
				If success = 1 Then Exit For
			Next
		Next
	End Sub
	''' <summary>
	''' Same search as runcheckedbox3, but with the " :: " separator and the value lists
	''' check_list_entry2 and check_list_entry22.
	''' </summary>
	Private Sub runcheckedbox4()
		Dim item1 As Object = Nothing
		For Each item1 In final_checkboxlist4
			For Each Registry_Key_Object1 In check_list_entry2
				Dim success As String = 0
				For Each Sub_key_Object1 In check_list_entry22
					If item1.Tolower.ToString = Registry_Key_Object1.ToString.ToLower & " :: " & Sub_key_Object1.ToLower Then
						DeleteRegValue_with_permission(Registry_Key_Object1, Sub_key_Object1)
						success = 1
						Exit For
					End If
				Next
				If success = 1 Then Exit For
			Next
		Next
	End Sub
	Private Sub runcheckedbox5()
		Dim item1 As Object = Nothing
		For Each item1 In final_checkboxlist5
			For Each Registry_Key_Object1 In check_list_entry3
				Dim success As String = 0
				For Each Sub_key_Object1 In check_list_entry33
					' This is a Contains check rather than equality, because the item carries the
					' data after " ::: ". For example, "HKCU\Run :: Foo ::: c:\x.exe" matches key
					' HKCU\Run with value Foo.
					If item1.Tolower.ToString.Contains(Registry_Key_Object1.ToString.ToLower & " :: " & Sub_key_Object1.ToLower & " ::: ") Then
						DeleteValueData_with_permission(Registry_Key_Object1, Sub_key_Object1)
						success = 1
						Exit For
					End If
				Next
				If success = 1 Then Exit For
			Next
		Next
	End Sub
End Module

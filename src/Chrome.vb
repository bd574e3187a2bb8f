''' <summary>
''' Detects an installed Google Chrome by looking for chrome.exe under Program Files or Program
''' Files (x86) on the home drive. If it is found, main kills every chrome process, picks the
''' Default profile path from OS_Version, backs that folder up and renames its Preferences file to
''' Preferences.old. Googlechromerestore copies the backup back over the profile. path1 is shared
''' module state, so setvar must run before GooglechromeRenameStart.
''' </summary>
Module Chrome
	''' <summary>
	''' Holds "0" or "1" as a string; comparing it with the number 1 relies on VB's implicit
	''' conversion.
	''' </summary>
	Public GoogleChromeStatus As String = 0
	Dim oldfilename, Newfilename As String
	Dim dirpath As String = Nothing
	Dim dirpathold As String = Nothing
	Dim path1 As String = Nothing
	Public Sub main()
		Startline("Google Chrome")
		getgooglechromestatus()
		If GoogleChromeStatus = 1 Then
			killprocess()
			setvar()
			GooglechromeRenameStart()
		End If
	End Sub
#Region "Define Google Chrome"
	Sub getgooglechromestatus()
		Try
			' Checks the 64-bit location first, then the x86 one; if either check throws, the
			' status keeps its previous value.
			If My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Program Files\Google\Chrome\Application\chrome.exe") = True Then
				GoogleChromeStatus = 1
				Exit Sub
			ElseIf My.Computer.FileSystem.FileExists(Environment.GetEnvironmentVariable("homedrive") & "\Program Files (x86)\Google\Chrome\Application\chrome.exe") = True Then
				GoogleChromeStatus = 1
				Exit Sub
			Else
				GoogleChromeStatus = 0
			End If
		Catch ex As Exception

		End Try
	End Sub
	Private Sub killprocess()
		Try
			Dim myProcesses() As Process
			myProcesses = Process.GetProcessesByName("chrome")
			For Each p As Process In myProcesses
				Try : p.Kill() : Catch ex As Exception : End Try
			Next
		Catch ex As Exception

		End Try
		' The pause comes after the kill loop, so the caller's backup and rename start only once
		' the killed processes have had time to exit.
		Delay("4")
	End Sub
	Sub setvar()
		Try
			' An OS_Version of 1 selects the older Local Settings layout and any greater value
			' selects AppData\Local; any other value leaves path1 and GoogleChrome_Profile_Path
			' unchanged.
			If OS_Version = 1 Then
				path1 = Environment.GetEnvironmentVariable("userprofile") & "\Local Settings\Application Data\Google\Chrome\User Data\Default\"
				GoogleChrome_Profile_Path = path1
			ElseIf OS_Version > 1 Then
				path1 = Environment.GetEnvironmentVariable("userprofile") & "\AppData\Local\Google\Chrome\User Data\Default\"
				GoogleChrome_Profile_Path = path1
			End If
		Catch ex As Exception
			failedlogs.Add("Get OS status // Error While fiding OS status:- " & ex.Message)
		End Try
	End Sub
	Private Sub ResetDisclaimer()
		Dim a As MsgBoxResult
		a = MsgBox("Need to RESET your GOOGLE CHROME in order to remove 'Adwares', That Reset process will REMOVE all your Addons on Google Chrome but will NOT harm for your Bookmarks. So please authorise us to Reset. Click on YES to Reset Google Chrome or click on NO to skip that Reset Process - (Recommended option is 'YES')", MsgBoxStyle.YesNo)
		If a = MsgBoxResult.Yes Then
			GooglechromeRenameStart()
		End If
	End Sub
	Private Sub GooglechromeRenameStart()
		' The backup is taken before the rename so that Googlechromerestore can find the untouched
		' Preferences in the backup folder.
		Backup_folder_start(path1, Backup_Directory_Path & "\Google Chrome\Default")
		oldfilename = "Preferences"
		Newfilename = "Preferences.old"
		RenameStart(path1, oldfilename, Newfilename)
	End Sub
	Public Sub Googlechromerestore()
		Form1.ProgressBar1.Value = 50
		Form1.Label1.Text = "Restoring Google Chrome. Please wait..."
		' setvar runs after these calls and reads OS_Version to choose the profile path.
		Startup.main()
		oscheck.main()
		setvar()
		killprocess()
		If My.Computer.FileSystem.DirectoryExists(Backup_Directory_Path & "\Google Chrome\Default") = True Then
			Try
				' Overwrite is True, so backed-up files replace same-named files in the profile,
				' while Preferences.old is left in place.
				My.Computer.FileSystem.CopyDirectory(Backup_Directory_Path & "\Google Chrome\Default", GoogleChrome_Profile_Path, True)
				Form1.ProgressBar1.Value = 100
				MsgBox("Google chrome undo process has successsfully finished")
				Form1.ProgressBar1.Value = 0
			Catch ex As Exception
				Form1.ProgressBar1.Value = 0
				Form1.Label1.Text = "Undo Failed"
				MsgBox("Google chrome undo process has failed: " & ex.Message)
				Exit Sub
			End Try
		Else
			MsgBox("Google chrome backup not found")
		End If
		' This is reached after a successful copy and also when no backup exists; only the failed
		' copy exits early.
		Form1.ProgressBar1.Value = 100
		Form1.Label1.Text = "Undo Done"
		Form1.ProgressBar1.Value = 0
	End Sub
#End Region
End Module

Imports System
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Net
Imports System.IO
Module Update_Version

    '### ### define API variables here ########################################################################
    Private Const host = "ftp://ftpuser@updates-server.example/updates-server.example/db" 'ftp server 
    Private Const username = "ftpuser" 'username of ftp server
    Private Const password = "YOUR_FTP_PASSWORD" 'password of ftp server

    '###############################################################################
    Public db_for_files_name As New List(Of String)
    Public db_for_folders_name As New List(Of String)
    Public db_for_exception As New List(Of String)
    Public db_for_registry_name As New List(Of String)
    Public db_for_task_scheduler_name As New List(Of String)
    Public db_for_addons_name As New List(Of String)
    Public db_for_startup_name As New List(Of String)
    Public db_for_uninstall_name As New List(Of String)
    ''' <summary>
    ''' Reset by clear. Functions.dbu_counter is called after each server download attempt, and
    ''' Functions.dbl_Counter after each resource fallback that parses without an exception.
    ''' </summary>
    Public DBU_count As Integer = 0
    Public DBL_count As Integer = 0
    '#############################################################################################
    '================================================================================================================================================

    Sub main()
        Call clear()
    End Sub
    ''' <summary>
    ''' Checks reachability with one plain web request and downloads all eight lists over FTP if it
    ''' answers. In either case it then fills any list still empty from resources. For example, if
    ''' the site answers but only the registry download fails, that single list comes from the
    ''' resource copy.
    ''' </summary>
    Public Sub is_it_exist()
        Dim request As Net.WebRequest
        Dim response As Net.WebResponse
        Dim rootUri As New Uri("http://www.updates-server.example")
        request = WebRequest.Create(rootUri)

        Try
            ' GetResponse throws on a network failure or an error status, which jumps to Catch and
            ' skips every FTP download. The response is closed at once, since only reachability
            ' matters.
            response = request.GetResponse()
            response.Close()
            request = Nothing
            Call start_working()

        Catch
            request = Nothing
        End Try
        Call update_from_local_database()

    End Sub
    ''' <summary>
    ''' One scratch path shared by every download and every resource fallback. Each step writes it,
    ''' reads it into a list and deletes it before the next, so the steps must not overlap.
    ''' </summary>
    Private localFile As Object = Hide_Directory + "\test.dat"
    Private remoteFile As Object = "/dbf_for_files_name.dat"
    '=========================================================================================================================
    Private Sub start_working()
        remoteFile = "/dbf_for_files_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_files_name) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_registry_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_registry_name) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_folders_name.dat"
        Call start_connecting(localFile, remoteFile)

        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_folders_name) ' fetch to  variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_exception.dat"
        Call start_connecting(localFile, remoteFile)

        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_exception) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_task_scheduler_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_task_scheduler_name) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_addons_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_addons_name) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_startup_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_startup_name) ' fetch to variable
        Call Functions.deletefile(localFile)

        remoteFile = "/dbf_for_uninstall_name.dat"
        Call start_connecting(localFile, remoteFile)
        Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_uninstall_name) ' fetch to variable
        Call Functions.deletefile(localFile)

    End Sub
    ''' <summary>
    ''' DirectCast raises InvalidCastException if the combined address is not an ftp URL, and that
    ''' lands in the empty Catch. Since action handles its own exceptions, dbu_counter runs after
    ''' each attempt that gets this far, whether or not the file arrived.
    ''' </summary>
    Private Sub start_connecting(localFile As String, remoteFile As String)
        Try


            Dim ftp As System.Net.FtpWebRequest
            ' ### Try to generate the WebRequest object ###
            ftp =
                DirectCast(System.Net.WebRequest.Create(host & remoteFile), System.Net.FtpWebRequest)
            ' ### Define the credentials of the ftp ############
            ftp.Credentials =
                New System.Net.NetworkCredential(username, password)

            ' ### Try to download the file #############
            Call action(ftp, localFile, remoteFile)
            Call Functions.dbu_counter()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Configures a single download, copies the response stream into localFile and shows progress
    ''' on Form1. Any exception is dropped, leaving localFile partly written or never created.
    ''' </summary>
    Private Sub action(ftp As FtpWebRequest, localFile As String, remoteFile As String)
        ' KeepAlive = False closes the control connection after this one transfer, and UseBinary =
        ' True copies the bytes unchanged, so line endings in the .dat files are kept.
        Try
            ' ### this is for some options e.g. the connect should be closed 
            ' ### directly after the action
            ftp.KeepAlive = False
            ' ### Using binary means the file will be copied as is
            ftp.UseBinary = True
            ftp.Method = System.Net.WebRequestMethods.Ftp.DownloadFile

            ' ### Pipe the real ftp object into a stream ####################
            Using response As System.Net.FtpWebResponse = DirectCast(ftp.GetResponse(), System.Net.FtpWebResponse)
                ' ### create a new stream from the ftp response ###
                Using responseStream As Stream = response.GetResponseStream()
                    ' #### fileStream is the local object which will be written, stream downloaded object
                    Dim filesize As String = 1

                    ' FileMode.Create truncates an existing file, so a shorter download never
                    ' keeps bytes from the previous list.
                    Using fileStream As New FileStream(localFile, System.IO.FileMode.Create)
                        ' ### Create a new buffer to hold what will be transfered
                        Dim buffer As Byte() = New Byte(2047) {}
                        Dim bytesRead As Integer = 0

                        ' ### Write will block until completed
                        Do

                            ' Each pass copies up to 2048 bytes; the final read returns 0, writes
                            ' nothing and ends the loop. A 5000-byte file read in full blocks
                            ' takes reads of 2048, 2048, 904 and 0.
                            bytesRead = responseStream.Read(buffer, 0, buffer.Length)
                            fileStream.Write(buffer, 0, bytesRead)
                        Loop While bytesRead <> 0
                        Form1.Label1.Text = 1 + filesize
                        ' Update forces an immediate repaint of the label rather than waiting for
                        ' the message loop to get to it.
                        Form1.Label1.Update()
                        responseStream.Close()
                        fileStream.Flush()
                        fileStream.Close()

                    End Using
                    responseStream.Close()
                End Using
                response.Close()
            End Using
        Catch ex As Exception
        End Try

    End Sub
    '=========================================================================================================================
    Private Sub update_from_local_database()
        ' Removes any scratch file left by the last download before the resource copies begin.
        Call Functions.deletefile(localFile)
        If db_for_files_name.Count = 0 Then
            Try
                ' WriteAllBytes overwrites localFile. A failure here skips parsing and counting
                ' for this list only.
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_files_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_files_name) ' fetch to variable
                Call Functions.dbl_Counter()
            Catch ex As Exception
            End Try
        End If
        Call Functions.deletefile(localFile)

        Call Functions.deletefile(localFile)
        If db_for_registry_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_registry_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_registry_name) ' fetch to variable
                Call Functions.dbl_Counter()
            Catch ex As Exception
            End Try
        End If
        Call Functions.deletefile(localFile)


        If db_for_folders_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_folders_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_folders_name) ' fetch to  variable
                Call Functions.dbl_Counter()
            Catch ex As Exception
            End Try
        End If

        Call Functions.deletefile(localFile)

        If db_for_exception.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_exception)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_exception) ' fetch to variable
                Call Functions.dbl_Counter()
            Catch ex As Exception
            End Try
        End If

        Call Functions.deletefile(localFile)


        If db_for_task_scheduler_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_task_scheduler_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_task_scheduler_name) ' fetch to variable
                Call Functions.dbl_Counter()
            Catch ex As Exception
            End Try
        End If
        Call Functions.deletefile(localFile)
        Call Functions.deletefile(localFile)
        Call Functions.deletefile(localFile)

        If db_for_addons_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_addons_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_addons_name) ' fetch to variable
                Call Functions.dbl_Counter()

            Catch ex As Exception
            End Try
        End If
        Call Functions.deletefile(localFile)

        If db_for_startup_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_startup_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_startup_name) ' fetch to variable
                Call Functions.dbl_Counter()

            Catch ex As Exception
            End Try
        End If

        If db_for_uninstall_name.Count = 0 Then
            Try
                System.IO.File.WriteAllBytes(localFile, My.Resources.dbf_for_uninstall_name)
                Call Functions.fetch_txt_file_to_a_variable(localFile, db_for_uninstall_name) ' fetch to variable
                Call Functions.dbl_Counter()

            Catch ex As Exception
            End Try
        End If

        Call Functions.deletefile(localFile)

    End Sub
    ''' <summary>
    ''' Uploads the newest report to the server's reports folder. The result of
    ''' Functions.find_newest is read back through the shared strLatestFileName. That value is used
    ''' both as the remote name and joined to Report_Directory_Path, so it is treated as a bare file
    ''' name.
    ''' </summary>
    Public Sub Upload_report()
        Call Functions.find_newest(Report_Directory_Path)
        Dim Latest_path As String = strLatestFileName

        ' With strings, Visual Basic treats Nothing and the empty string as equal, so this skips
        ' the upload in both cases.
        If strLatestFileName <> Nothing Then
            Try
                Dim uploadUrl As String = host & "/reports/" & Latest_path
                Dim reqFTP As System.Net.FtpWebRequest
                reqFTP = DirectCast(System.Net.WebRequest.Create(uploadUrl), System.Net.FtpWebRequest)
                reqFTP.Credentials = New System.Net.NetworkCredential(username, password)
                reqFTP.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim fileContents() As Byte
                fileContents = System.IO.File.ReadAllBytes(Report_Directory_Path & "\" & Latest_path)
                ' GetRequestStream opens the data connection. Writing the whole array and closing
                ' the stream completes the upload, and any failure is dropped by the empty Catch.
                Dim reqStream As System.IO.Stream = reqFTP.GetRequestStream
                reqStream.Write(fileContents, 0, fileContents.Length)
                reqStream.Close()
                reqStream.Dispose()
            Catch ex As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Same upload as Upload_report, but it takes the newest file from Scan_logs_file_path and
    ''' sends it to the scan_logs folder. It then passes Latest_path to Functions.deletefile even
    ''' when the upload failed or was skipped.
    ''' </summary>
    Public Sub Upload_report_for_scan_logs()
        Call Functions.find_newest(Scan_logs_file_path)
        Dim Latest_path As String = strLatestFileName

        If strLatestFileName <> Nothing Then
            Try
                Dim uploadUrl As String = host & "/scan_logs/" & Latest_path
                Dim reqFTP As System.Net.FtpWebRequest
                reqFTP = DirectCast(System.Net.WebRequest.Create(uploadUrl), System.Net.FtpWebRequest)
                reqFTP.Credentials = New System.Net.NetworkCredential(username, password)
                reqFTP.Method = System.Net.WebRequestMethods.Ftp.UploadFile
                Dim fileContents() As Byte
                fileContents = System.IO.File.ReadAllBytes(Scan_logs_file_path & "\" & Latest_path)
                Dim reqStream As System.IO.Stream = reqFTP.GetRequestStream
                reqStream.Write(fileContents, 0, fileContents.Length)
                reqStream.Close()
                reqStream.Dispose()
            Catch ex As Exception
            End Try
        End If
        Call Functions.deletefile(Latest_path)
    End Sub
    '=========================================================================================================================
    Private Sub clear()
        db_for_files_name.Clear()
        db_for_folders_name.Clear()
        db_for_exception.Clear()
        db_for_registry_name.Clear()
        db_for_task_scheduler_name.Clear()
        db_for_addons_name.Clear()
        db_for_startup_name.Clear()
        db_for_uninstall_name.Clear()
        DBU_count = 0
        DBL_count = 0
    End Sub

End Module

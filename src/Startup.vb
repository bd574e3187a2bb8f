Imports Microsoft
Imports System
Imports System.Collections
Imports System.IO
Imports System.Net.Sockets
Imports System.Security.Cryptography
Imports Microsoft.Win32
Imports System.Collections.Generic
Module Startup
    Public ART_Version As String = "v3.9"
    '******************** ART and other tools search **********************************************************************************************
    Public Custom_Find As String = Nothing
    Public Custom_Find_for_files As String = Nothing
    Public scan_start_status As Integer = 0
    Public CheckBox1_status As String = Nothing
    '******************* Defining generic lists for ignoring errors due to improper formatting *****************************************************
    Public textall As New List(Of String)
    Public templist1 As New List(Of String)
    Public Exception_all As New List(Of String)
    '****************************** basic directories to be used **********************************************************************************
    Public Hide_Directory = Environment.GetEnvironmentVariable("HomeDrive") & "\Program Files\Common Files\Microsoft\ART"
    ''' <summary>
    ''' Root for the program's own data. The quarantine and report folders and both batch file paths
    ''' below are joined onto it when the module initializes, so changing it moves all of them.
    ''' </summary>
    Public Home_Directory = Environment.GetEnvironmentVariable("HomeDrive") & "\Program Files\Adware-Removal-Tool"
    Public Backup_Directory_Path As String = Home_Directory + "\Quarantine"
    Public Report_Directory_Path As String = Home_Directory + "\Reports"
    '************************************ Reports **********************************************************************************************
    Public strLatestFileName As String = String.Empty
    ''' <summary>
    ''' Filled once per run by main with a year-to-second stamp. Its parts are zero-padded and
    ''' joined by underscores, so stamps compare in time order as plain text.
    ''' </summary>
    Public date_n_time As String
    '******************************************************* time stamp for all registry ******************************************************************
    Public Final_regkey As RegistryKey
    '***********************************************************************************************************************************
    Public files_to_Delete As String = Home_Directory + "\files_to_delete.bat"
    Public folders_to_Delete As String = Home_Directory + "\folders_to_delete.bat"

    ''' <summary>
    ''' Per-run results. These lists and Scan_results_count are reset by clear at the start of main.
    ''' </summary>
    Public Deleted_objects_in_ART1 As New List(Of String)
    Public Deletion_Failed_objects_in_ART1 As New List(Of String)
    Public Scan_results_count As Integer = 0
    Public Action_Logs As New List(Of String)

    Private counter As Integer = 0
    ''' <summary>
    ''' Three RegistryKey lists, each beside a String list whose name doubles its digit, plus six
    ''' String lists. clear empties all twelve so every run starts from nothing.
    ''' </summary>
    Public check_list_entry1 As New List(Of RegistryKey)
    Public check_list_entry11 As New List(Of String)
    Public check_list_entry2 As New List(Of RegistryKey)
    Public check_list_entry22 As New List(Of String)
    Public check_list_entry3 As New List(Of RegistryKey)
    Public check_list_entry33 As New List(Of String)
    Public checkbox_list_1 As New List(Of String)
    Public checkbox_list_2 As New List(Of String)
    Public checkbox_list_3 As New List(Of String)
    Public checkbox_list_4 As New List(Of String)
    Public checkbox_list_5 As New List(Of String)
    Public checkbox_list_6 As New List(Of String)

    '==================================================================================================================================================================================
    Sub main()
        ' clear runs first so lists filled by a previous call of main are emptied before the
        ' database and browser steps run.
        Call clear()
        Call Database.main()
        Call Firefox.getFirefoxstatus()
        Call Firefox.setvar()
        Call Chrome.getgooglechromestatus()
        Call Chrome.setvar()
        ' Home_Directory is created before the Quarantine and Reports folders inside it, and all
        ' folders exist before the temp cleanup and Extractfiles.main run.
        Call Functions.make_dir_if_not_exist(Hide_Directory)
        Call Functions.make_dir_if_not_exist(Home_Directory)
        Call Functions.make_dir_if_not_exist(Backup_Directory_Path)
        Call Functions.make_dir_if_not_exist(Report_Directory_Path)
        Call Functions.make_dir_if_not_exist(Scan_logs_file_path)
        date_n_time = (DateTime.Now.ToString("yyyy_MM_dd_HH_mm_ss"))
        Call Functions.deletetemp()
        Call Functions.emptybin()
        Call Functions.Delay(1)
        Call Extractfiles.main()
    End Sub
    ''' <summary>
    ''' Resets every shared result list and count, including the final_checkboxlist lists declared
    ''' further down. Module field initializers have already created those lists, so Clear never
    ''' meets Nothing.
    ''' </summary>
    Private Sub clear()
        check_list_entry1.Clear()
        check_list_entry11.Clear()
        check_list_entry2.Clear()
        check_list_entry22.Clear()
        check_list_entry3.Clear()
        check_list_entry33.Clear()

        checkbox_list_1.Clear()
        checkbox_list_2.Clear()
        checkbox_list_3.Clear()
        checkbox_list_4.Clear()
        checkbox_list_5.Clear()
        checkbox_list_6.Clear()
        final_checkboxlist1.Clear()
        final_checkboxlist2.Clear()
        final_checkboxlist3.Clear()
        final_checkboxlist4.Clear()
        final_checkboxlist5.Clear()

        Deleted_objects_in_ART1.Clear()
        Deletion_Failed_objects_in_ART1.Clear()
        Scan_results_count = 0
        Action_Logs.Clear()

        ' Kill raises an error when no file matches, so each batch file is checked with
        ' File.Exists before it is removed.
        If File.Exists(files_to_Delete) Then
            Kill(files_to_Delete)
        End If
        If File.Exists(folders_to_Delete) Then
            Kill(folders_to_Delete)
        End If

    End Sub
    '############################################### Registry hive fetched #############################################################################################################################
    Public uni_regkey As RegistryKey = Nothing
    '############################################################################################################
    Public final_checkboxlist1 As New List(Of String)
    Public final_checkboxlist2 As New List(Of String)
    Public final_checkboxlist3 As New List(Of String)
    Public final_checkboxlist4 As New List(Of String)
    Public final_checkboxlist5 As New List(Of String)
    '############################################################################################################

    '==================================================================================================================================================================================
    Public GoogleChrome_Profile_Path As String = Nothing
    ''' <summary>
    ''' Firefox_Profile_Path and ProgramFiles_Path start as Nothing and are not set anywhere in this
    ''' module.
    ''' </summary>
    Public Firefox_Profile_Path As String = Nothing
    Public ProgramFiles_Path As String = Nothing
    '==================================================================================================================================================================================
    Public failedlogs As New List(Of String)
    '==================================================================================================================================================================================
    Public finishedlogs As New List(Of String)
    '==================================================================================================================================================================================

    Public FTP_Status As String = Nothing

    Public pass As Integer = 0


End Module

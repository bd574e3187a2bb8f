''' <summary>
''' Builds the search lists the other modules read: it fills module-level scratch lists with fixed
''' terms, appends them into the matching lists on Update_Version, and logs the size of each. main
''' has to run its three steps in order (clear the scratch lists, fill them, then merge), because
''' merging before filling would append nothing. The shared common terms go into every target list
''' except the exception list, so each category holds both the common terms and its own terms. The
''' files and task scheduler targets get every term wrapped in asterisks, while the other targets
''' get the bare strings.
''' </summary>
Module Database
#Region "Variables"
    ''' <summary>
    ''' Terms shared by all categories, merged into the files, folders, registry, task scheduler,
    ''' addons, startup and uninstall targets, but never into the exception target.
    ''' </summary>
    Public db_temp_for_common As New List(Of String)
    Public db_temp_for_files_name As New List(Of String)
    Public db_temp_for_folders_name As New List(Of String)
    ''' <summary>
    ''' The only scratch list merged on its own, without the common terms in front of it.
    ''' </summary>
    Public db_temp_for_exception As New List(Of String)
    Public db_temp_for_registry_name As New List(Of String)
    Public db_temp_for_task_scheduler_name As New List(Of String)
    Public db_temp_for_addons_name As New List(Of String)
    Public db_temp_for_startup_name As New List(Of String)
    Public db_temp_for_uninstall_name As New List(Of String)
#End Region
#Region "Main"
    Sub main()
        ' Clearing first makes a repeated call rebuild the scratch lists instead of doubling them.
        ' The Update_Version lists are not cleared here, so new entries are appended after
        ' whatever those lists already hold.
        clear_temp_database()

        make_db()

        add_to_main_db()

        ' Logs each target's size after the merge, tagged b1 to b8 in this order: files, folders,
        ' registry, exception, task scheduler, addons, startup, uninstall. For example, the
        ' folders count equals the common count plus the folders-name count, since both are
        ' appended in full.
        Startup.Action_Logs.Add("b1:- " + Update_Version.db_for_files_name.Count.ToString())
        Startup.Action_Logs.Add("b2:- " + Update_Version.db_for_folders_name.Count.ToString())
        Startup.Action_Logs.Add("b3:- " + Update_Version.db_for_registry_name.Count.ToString())
        Startup.Action_Logs.Add("b4:- " + Update_Version.db_for_exception.Count.ToString())
        Startup.Action_Logs.Add("b5:- " + Update_Version.db_for_task_scheduler_name.Count.ToString())
        Startup.Action_Logs.Add("b6:- " + Update_Version.db_for_addons_name.Count.ToString())
        Startup.Action_Logs.Add("b7:- " + Update_Version.db_for_startup_name.Count.ToString())
        Startup.Action_Logs.Add("b8:- " + Update_Version.db_for_uninstall_name.Count.ToString())
    End Sub
#End Region
#Region "Make Database"
    Private Sub add_to_main_db()
        ' Common terms are added before the category's own terms, so they come first in each
        ' target. Going through Add_variables_with_starts turns a term such as "trovi" into
        ' "*trovi*".
        Add_variables_with_starts(Update_Version.db_for_files_name, db_temp_for_common)
        Add_variables_with_starts(Update_Version.db_for_files_name, db_temp_for_files_name)
        ' The folders, registry, addons, startup and uninstall targets use AddRange, so they
        ' receive each term exactly as written, with no asterisks.
        Update_Version.db_for_folders_name.AddRange(db_temp_for_common)
        Update_Version.db_for_folders_name.AddRange(db_temp_for_folders_name)
        ' The exception target gets only its own terms, which keeps the common search terms out of
        ' the list of names set apart as exceptions.
        Update_Version.db_for_exception.AddRange(db_temp_for_exception)
        Update_Version.db_for_registry_name.AddRange(db_temp_for_common)
        Update_Version.db_for_registry_name.AddRange(db_temp_for_registry_name)
        Add_variables_with_starts(Update_Version.db_for_task_scheduler_name, db_temp_for_common)
        Add_variables_with_starts(Update_Version.db_for_task_scheduler_name, db_temp_for_task_scheduler_name)
        Update_Version.db_for_addons_name.AddRange(db_temp_for_common)
        Update_Version.db_for_addons_name.AddRange(db_temp_for_addons_name)
        Update_Version.db_for_startup_name.AddRange(db_temp_for_common)
        Update_Version.db_for_startup_name.AddRange(db_temp_for_startup_name)
        Update_Version.db_for_uninstall_name.AddRange(db_temp_for_common)
        Update_Version.db_for_uninstall_name.AddRange(db_temp_for_uninstall_name)
    End Sub
    Private Sub make_db()
        ' Each filler writes only to its own scratch list, so the order of these calls does not
        ' change any list's content. All of them must finish before add_to_main_db reads the
        ' lists.
        make_db_temp_for_common()
        make_db_temp_for_files_name()
        make_db_temp_for_folders_name()
        make_db_temp_for_exception()
        make_db_temp_for_registry_name()
        make_db_temp_for_task_scheduler_name()
        make_db_temp_for_addons_name()
        make_db_temp_for_startup_name()
        make_db_temp_for_uninstall_name()
    End Sub
#Region "make temp for Addons"
    Private Sub make_db_temp_for_addons_name()
        ' These identifiers go into the addons target, which FileSearch scans inside the browser
        ' profile folders. The same three 32-letter identifiers also appear in the folders list,
        ' so they are searched as folder names too.
        db_temp_for_addons_name.Add("ieiiggnfmhgcolbimglmfjfpkjildjdd") 'police dist chrome extention
        db_temp_for_addons_name.Add("kfkcangbigakljkjeglcofaomihpejif") 'price dispenser
        db_temp_for_addons_name.Add("cflheckfmhopnialghigdlggahiomebp") 'redirect chrome extention
        db_temp_for_addons_name.Add("banjjklfojcdbofbhbgiedekefohoaff") 'yahoo dilog
        db_temp_for_addons_name.Add("opfedmikikmahmpaimpfelmikhaigobp") 'savings bull chrome extention
        db_temp_for_addons_name.Add("7473b6bd-4691-4744-a82b-7854eb3d70b6") 'yahoo dilog
    End Sub
#End Region
#Region "make temp for Common"
    ''' <summary>
    ''' These strings mix display names, file names, domains and identifiers. List.Add keeps
    ''' repeated entries and case variants, so a term added twice appears twice in every target that
    ''' takes the common list.
    ''' </summary>
    Private Sub make_db_temp_for_common()
        'Make Common search terms
        db_temp_for_common.Add("betcat")
        db_temp_for_common.Add("FilesFrog")
        db_temp_for_common.Add("Freecorder")
        db_temp_for_common.Add("WindowsProtectManger")
        db_temp_for_common.Add("DpInterface32.dll")
        db_temp_for_common.Add("iWebar")
        db_temp_for_common.Add("omiga-plus")
        db_temp_for_common.Add("openadserving")
        db_temp_for_common.Add("tbccint")
        db_temp_for_common.Add("trovi")
        db_temp_for_common.Add("conduit")
        db_temp_for_common.Add("mysearchdial")
        db_temp_for_common.Add("snapdo")
        db_temp_for_common.Add("delta search")
        db_temp_for_common.Add("delta-search")
        db_temp_for_common.Add("Search Protect")
        db_temp_for_common.Add("SProtector")
        db_temp_for_common.Add("ask.com")
        db_temp_for_common.Add("search.conduit.com")
        db_temp_for_common.Add("awesomehp")
        db_temp_for_common.Add("cltmngui.exe")
        db_temp_for_common.Add("searchprotect")
        db_temp_for_common.Add("cltmng")
        db_temp_for_common.Add("bitguard")
        db_temp_for_common.Add("nationzoom")
        db_temp_for_common.Add("nation-zoom")
        db_temp_for_common.Add("Qone8")
        db_temp_for_common.Add("Qvo6")
        db_temp_for_common.Add("wprotectmanager.exe")
        db_temp_for_common.Add("yontoo")
        db_temp_for_common.Add("Browsersafeguard")
        db_temp_for_common.Add("Browser safe guard")
        db_temp_for_common.Add("searchfly")
        db_temp_for_common.Add("delta-Homes")
        db_temp_for_common.Add("dosearch")
        db_temp_for_common.Add("dosearches")
        db_temp_for_common.Add("Browser defender")
        db_temp_for_common.Add("Browserdefender")
        db_temp_for_common.Add("Babylon")
        db_temp_for_common.Add("LessTabs")
        db_temp_for_common.Add("WebCake")
        db_temp_for_common.Add("DownloadTerms")
        db_temp_for_common.Add("unfriend checker")
        db_temp_for_common.Add("unfriendchecker")
        db_temp_for_common.Add("AddLyrics")
        db_temp_for_common.Add("LyricsContainer")
        db_temp_for_common.Add("Price peep")
        db_temp_for_common.Add("Pricepeep")
        db_temp_for_common.Add("Suptab")
        db_temp_for_common.Add("Softsonic")
        db_temp_for_common.Add("smileyswelove")
        db_temp_for_common.Add("smileys we love")
        db_temp_for_common.Add("backgroundcontainer")
        db_temp_for_common.Add("TBupdaterlogic")
        db_temp_for_common.Add("sweetpack")
        db_temp_for_common.Add("defaulttab")
        db_temp_for_common.Add("save sense")
        db_temp_for_common.Add("sitefinder")
        db_temp_for_common.Add("Bee Coupons")
        db_temp_for_common.Add("BeeCoupons")
        db_temp_for_common.Add("betterbrowse")
        db_temp_for_common.Add("Tuvaro")
        db_temp_for_common.Add("DealPly")
        db_temp_for_common.Add("White smoke")
        db_temp_for_common.Add("Whitesmoke")
        db_temp_for_common.Add("SaveSense")
        db_temp_for_common.Add("Save Sense")
        db_temp_for_common.Add("myPC Backup")
        db_temp_for_common.Add("myPCBackup")
        db_temp_for_common.Add("ad9a41d2-9a49-4fa6-a79e-71a0785364c8")
        db_temp_for_common.Add("96f454ea-9d38-474f-b504-56193e00c1a5") 'pc faster extension file
        db_temp_for_common.Add("8b337819-d1e8-48d3-8178-168ae8c99c36") 'pc faster extension file
        db_temp_for_common.Add("desksvc")
        db_temp_for_common.Add("mobogenie")
        db_temp_for_common.Add("Nectar Search")
        db_temp_for_common.Add("AnyProtectTray.exe")
        db_temp_for_common.Add("Wondershare")
        db_temp_for_common.Add("WSHelper.exe")
        db_temp_for_common.Add("ConvertAd")
        db_temp_for_common.Add("AnyProtectTray.exe")
        db_temp_for_common.Add("Wondershare")
        db_temp_for_common.Add("WSHelper")
        db_temp_for_common.Add("AnyProtectEx")
        db_temp_for_common.Add("OpenSoftwareUpdater")
        db_temp_for_common.Add("saviNsshop")
        db_temp_for_common.Add("Smartbar")
        db_temp_for_common.Add("Speedial")
        db_temp_for_common.Add("SparkTrust")
        db_temp_for_common.Add("t4pc_en_5")
        db_temp_for_common.Add("anyprotect")
        db_temp_for_common.Add("crawler.com")
        db_temp_for_common.Add("36searchengines.com")
        db_temp_for_common.Add("v9.com")
        db_temp_for_common.Add("PCTBrowserDefender.dll")
        db_temp_for_common.Add("SmartbarInternetExplorerExtension.DLL")
        db_temp_for_common.Add("mysearchdialsrv.exe")
        db_temp_for_common.Add("SearchProtect64.dll")
        db_temp_for_common.Add("codedownloader")
        db_temp_for_common.Add("BrowserPlus2")
        db_temp_for_common.Add("NCHToolbars")
        db_temp_for_common.Add("Shopping helper")
        db_temp_for_common.Add("Fraveen")
        db_temp_for_common.Add("RocketTab")
        db_temp_for_common.Add("YTD Toolbar")
        db_temp_for_common.Add("MixiDJ")
        db_temp_for_common.Add("Plus-HD")
        db_temp_for_common.Add("YTDownloader")
        db_temp_for_common.Add("TelevisionFanatic")
        db_temp_for_common.Add("64srchmn.exe")
        db_temp_for_common.Add("64brmon.exe")
        db_temp_for_common.Add("SmileBox")
        db_temp_for_common.Add("Movies Toolbar")
        db_temp_for_common.Add("Bandoo")
        db_temp_for_common.Add("Software Deals")
        db_temp_for_common.Add("mobilegeni")
        db_temp_for_common.Add("NextLive")
        db_temp_for_common.Add("Next Live")
        db_temp_for_common.Add("Sopcast")
        db_temp_for_common.Add("TBNotifier.exe")
        db_temp_for_common.Add("LiveSupport")
        db_temp_for_common.Add("Betcat")
        db_temp_for_common.Add("kmpmediatoolbar")
        db_temp_for_common.Add("Desk365")
        db_temp_for_common.Add("Desk 365")
        db_temp_for_common.Add("Rocket search")
        db_temp_for_common.Add("Rocket tab")
        db_temp_for_common.Add("Rocket-find")
        db_temp_for_common.Add("myallsearch")
        db_temp_for_common.Add("Trovigo")
        db_temp_for_common.Add("speeddial")
        db_temp_for_common.Add("iLivid")
        db_temp_for_common.Add("winsys.exe")
        db_temp_for_common.Add("MediaVideoPlayer")
        db_temp_for_common.Add("SysEngine")
        db_temp_for_common.Add("Torntv")
    End Sub
#End Region
#Region "make temp for Files_Name"
    ''' <summary>
    ''' The body is empty, so db_temp_for_files_name stays empty and the files target ends up
    ''' holding only the asterisk-wrapped common terms.
    ''' </summary>
    Private Sub make_db_temp_for_files_name()
    End Sub
#End Region
#Region "make temp for Folders_Name"
    Private Sub make_db_temp_for_folders_name()
        ' Folder names are appended after the common terms without asterisks, so both kinds reach
        ' db_for_folders_name unchanged.
        db_temp_for_folders_name.Add("PC Faster")
        db_temp_for_folders_name.Add("FilesFrogUpdateChecker")
        db_temp_for_folders_name.Add("SupDp")
        db_temp_for_folders_name.Add("96f454ea-9d38-474f-b504-56193e00c1a5") 'pc faster
        db_temp_for_folders_name.Add("ad9a41d2-9a49-4fa6-a79e-71a0785364c8") 'pc faster
        db_temp_for_folders_name.Add("35bfba59-b810-207f-f425-33e7a7c43ce9") 'pc faster
        db_temp_for_folders_name.Add("650598e1-b35a-45d3-b607-896d7acb64c3") 'pc faster
        db_temp_for_folders_name.Add("739df940-c5ee-4bab-9d7e-270894ae687a") 'pc faster
        db_temp_for_folders_name.Add("ieiiggnfmhgcolbimglmfjfpkjildjdd")
        db_temp_for_folders_name.Add("kfkcangbigakljkjeglcofaomihpejif")
        db_temp_for_folders_name.Add("cflheckfmhopnialghigdlggahiomebp")
        db_temp_for_folders_name.Add("5R3K3SOM")
        db_temp_for_folders_name.Add("RAYGQFV3")
        db_temp_for_folders_name.Add("4CSFUTIG")
        db_temp_for_folders_name.Add("Live Support")

        db_temp_for_folders_name.Add("AskPartnerNetwork")

    End Sub
#End Region
#Region "make temp for Exception"
    Private Sub make_db_temp_for_exception()

        ' Entries mix plain names with path fragments that contain backslashes, such as "\Hp\" and
        ' "program files\apple". They are copied into db_for_exception exactly as written.
        db_temp_for_exception.Add("Corel")
        db_temp_for_exception.Add("application data\application data")
        db_temp_for_exception.Add("program files\apple")
        db_temp_for_exception.Add("skype")
        db_temp_for_exception.Add("apple")
        db_temp_for_exception.Add("Apple\Mobile Device Support")
        db_temp_for_exception.Add("norton")
        db_temp_for_exception.Add("Adware-Removal-Tool")
        db_temp_for_exception.Add("\Hp\")
        db_temp_for_exception.Add("Revo")
        db_temp_for_exception.Add("\ART\")
        db_temp_for_exception.Add("DevExpress")
        db_temp_for_exception.Add("Rosetta Stone")
        db_temp_for_exception.Add("Spybot") 'spybot
        db_temp_for_exception.Add("3dsMax") 'some 3d modeling software
        db_temp_for_exception.Add("yahoo") 'yahoo
        db_temp_for_exception.Add("nokia") 'nokia
        db_temp_for_exception.Add("BlueStacks") 'android emulator
        db_temp_for_exception.Add("WindowsApps")
        db_temp_for_exception.Add("BaiduSecurity")


    End Sub
#End Region
#Region "make temp for Registry_Name"
    Private Sub make_db_temp_for_registry_name()
        ' Registry entries are GUID strings without braces, stored as given after the common
        ' terms.
        db_temp_for_registry_name.Add("2A0F3D1B-0909-4FF4-B272-609CCE6054E7")
        db_temp_for_registry_name.Add("97F2FF5B-260C-4CCF-834A-2DDA4E29E39E") 'driver updater regestry
        db_temp_for_registry_name.Add("2EECD738-5844-4A99-B4B6-146BF802613B") 'driver updater regestry
        db_temp_for_registry_name.Add("472734EA-242A-422B-ADF8-83D1E48CC825") 'driver updater regestry
        db_temp_for_registry_name.Add("98889811-442D-49DD-99D7-DC866BE87DBC") 'pc faster regestry
    End Sub
#End Region
#Region "make temp for Task_Scheduler_Name"
    Private Sub make_db_temp_for_task_scheduler_name()
        ' Generic words such as "installer" and "downloader" become "*installer*" and
        ' "*downloader*" in the task scheduler target, alongside the wrapped common terms.
        db_temp_for_task_scheduler_name.Add("chromeinstaller")
        db_temp_for_task_scheduler_name.Add("updatechecker")
        db_temp_for_task_scheduler_name.Add("firefoxinstaller")
        db_temp_for_task_scheduler_name.Add("codedownloader")
        db_temp_for_task_scheduler_name.Add("feven")
        db_temp_for_task_scheduler_name.Add("enabler")
        db_temp_for_task_scheduler_name.Add("downloader")
        db_temp_for_task_scheduler_name.Add("uploader")
        db_temp_for_task_scheduler_name.Add("installer")
        db_temp_for_task_scheduler_name.Add("YTDownloader")
    End Sub
#End Region
#Region "make temp for Startup_Name"
    Private Sub make_db_temp_for_startup_name()

        ' This category has a single entry of its own, and it ends up after all the common terms
        ' in db_for_startup_name.
        db_temp_for_startup_name.Add("PWRISOVM.EXE")
    End Sub
#End Region
#Region "make temp for Uninstall_Name"
    ''' <summary>
    ''' Adds identifier strings that are appended, unchanged and after the common terms, to
    ''' db_for_uninstall_name.
    ''' </summary>
    Private Sub make_db_temp_for_uninstall_name()
        ' When WE Uninstall the infected software it does uninstall itself but leaves remains such as registory values created by them.
        db_temp_for_uninstall_name.Add("ad9a41d2-9a49-4fa6-a79e-71a0785364c8") 'pc faster
        db_temp_for_uninstall_name.Add("96f454ea-9d38-474f-b504-56193e00c1a5") 'pc faster
        db_temp_for_uninstall_name.Add("8b337819-d1e8-48d3-8178-168ae8c99c36") 'pc faster
        db_temp_for_uninstall_name.Add("4F524A2D-5637-2D53-4154-A758B70C0C02")
        db_temp_for_uninstall_name.Add("53504356-3700-A76A-76A7-A758B70C0F00")
        db_temp_for_uninstall_name.Add("C9AE19A8-4589-460C-9685-74467F26FE77")


    End Sub
#End Region
#End Region
#Region "Functions"
#Region "Add ""* in front and behind variables"
    Private Sub Add_variables_with_starts(destination_list As List(Of String), source_list As List(Of String))
        ' An empty source returns early. The loop would add nothing anyway, so the result is the
        ' same either way.
        If source_list.Count = 0 Then Exit Sub
        For Each sl As String In source_list
            ' Each term gets exactly one asterisk on each side, with nothing stripped first. An
            ' empty term would become "**".
            destination_list.Add("*" + sl + "*")
        Next
    End Sub
#End Region
#Region "database_utilities"
    ''' <summary>
    ''' Only the scratch lists are emptied here; the Update_Version targets keep their content.
    ''' </summary>
    Private Sub clear_temp_database()
        db_temp_for_common.Clear()
        db_temp_for_files_name.Clear()
        db_temp_for_folders_name.Clear()
        db_temp_for_exception.Clear()
        db_temp_for_registry_name.Clear()
        db_temp_for_task_scheduler_name.Clear()
        db_temp_for_addons_name.Clear()
        db_temp_for_startup_name.Clear()
        db_temp_for_uninstall_name.Clear()
    End Sub
#End Region
#End Region
End Module

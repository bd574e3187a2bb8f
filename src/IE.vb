''' <summary>
''' Resets Internet Explorer for the repair: its processes are ended and the current user's start
''' page is set back to a blank page.
''' </summary>
Module IE
    Public Sub main()
        Startline("Internet Explorer")
        Kill_Process_If_Contains("iexplore")
        make_reg_entry("HKEY_CURRENT_USER\Software\Microsoft\Internet Explorer\Main", "Start Page", "about:blank")
    End Sub
End Module

Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The fake Windows drive of stubs/fake-drive.sh, laid out in a throwaway folder, with the
''' environment pointed into it before any module of the program is touched: the modules read their
''' paths once. Also answers the program's message boxes and waits on its forms.
''' </summary>
Public Class FakeWindows
    Public Shared ReadOnly Drive As String = Path.Combine(Path.GetTempPath(), "art-drive-" & Guid.NewGuid().ToString("N"))
    Public Shared ReadOnly ChromePreferences As String = Under("Users/user/AppData/Local/Google/Chrome/User Data/Default/Preferences")
    Public Shared ReadOnly FirefoxPrefs As String = Under("Users/user/AppData/Roaming/Mozilla/Firefox/Profiles/abcd.default/prefs.js")
    Public Const BrowserSettings As String = "homepage: http://www.adware-site.example/"
    Public Shared MessageBoxesAnswered As Integer
    <ThreadStatic> Private Shared answerer As Windows.Forms.Timer
    Private Shared answer As DialogResult

    Shared Sub New()
        Dim repository As String = AppDomain.CurrentDomain.BaseDirectory
        While Not File.Exists(Path.Combine(repository, "stubs", "fake-drive.sh"))
            repository = Path.GetDirectoryName(repository.TrimEnd("/"c))
        End While
        Dim script As New ProcessStartInfo("bash", """" & Path.Combine(repository, "stubs", "fake-drive.sh") & """ """ & Drive & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        Using layout As Process = Process.Start(script)
            Dim line As String = layout.StandardOutput.ReadLine()
            While line IsNot Nothing
                Environment.SetEnvironmentVariable(line.Split("="c)(0), line.Substring(line.IndexOf("="c) + 1))
                line = layout.StandardOutput.ReadLine()
            End While
            layout.WaitForExit()
        End Using
    End Sub

    ''' <summary>
    ''' The program's default form instances (My.Forms) of this thread.
    ''' </summary>
    Friend Shared ReadOnly Property Forms As Adware_Removal_Tool_v3._8.My.MyProject.MyForms
        Get
            Return Adware_Removal_Tool_v3._8.My.MyProject.Forms
        End Get
    End Property

    Public Shared Function Under(ByVal relative As String) As String
        Return Path.Combine(Drive, relative)
    End Function

    Public Shared Function Plant(ByVal full As String, Optional ByVal text As String = "x") As String
        Directory.CreateDirectory(Path.GetDirectoryName(full))
        File.WriteAllText(full, text)
        Return full
    End Function

    ''' <summary>
    ''' Installs Chrome and Firefox, each with a profile whose settings the repair resets.
    ''' </summary>
    Public Shared Sub PlantBrowsers()
        Plant(Under("Program Files/Google/Chrome/Application/chrome.exe"))
        Plant(Under("Program Files/Mozilla Firefox/firefox.exe"))
        Plant(ChromePreferences, BrowserSettings)
        Plant(FirefoxPrefs, BrowserSettings)
    End Sub

    Public Shared Function FtpFolder(ByVal name As String) As String
        Return Path.Combine(Environment.GetEnvironmentVariable("ART_FTP_ROOT"), "updates-server.example", "db", name)
    End Function

    Public Shared Function Newest(ByVal folder As String, ByVal pattern As String) As String
        Return New DirectoryInfo(folder).GetFiles(pattern).OrderBy(Function(f) f.LastWriteTime).Last().FullName
    End Function

    ''' <summary>
    ''' From now on every message box on this thread is answered with the given button. The forms
    ''' made on this thread raise their BackgroundWorker events on it, as in the program.
    ''' </summary>
    Public Shared Sub AnswerMessageBoxes(ByVal button As DialogResult)
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        answer = button
        If answerer Is Nothing Then
            answerer = New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}
            AddHandler answerer.Tick, AddressOf Answer_message_boxes
        End If
    End Sub

    Private Shared Sub Answer_message_boxes(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name = "MessageBoxForm" AndAlso box.Visible Then
                box.DialogResult = answer
                MessageBoxesAnswered += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pumps this thread's messages until the condition holds; fails after three minutes.
    ''' </summary>
    Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
        Dim deadline As Date = Now.AddMinutes(3)
        While Not condition()
            If Now > deadline Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub
End Class

<CollectionDefinition("Windows")>
Public Class WindowsCollection
    Implements ICollectionFixture(Of FakeWindows)
End Class

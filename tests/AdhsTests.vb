Imports Microsoft.Win32

''' <summary>
''' Drives the wizard as a user would: each test works in a new folder, serves a root to the
''' DvApi32 stand-in through DAVIDROOT, shows the form (its Load runs the auto-configuration) and
''' clicks its buttons. Schließen and the paths that end in MsgBox or End are left alone.
''' </summary>
Public Class AdhsTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own random folder under the
    ''' temp path, and relative files such as adhs.pdf, adhs.log and wordpad.args never meet another
    ''' test's.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ' The server's root as the form reads it: lower case, its last separator a backslash.
    Private ReadOnly DvRoot As String = Folder & "\david"
    ''' <summary>
    ''' Set only by Start, so Dispose skips it for a test that never showed the form.
    ''' </summary>
    Private Form As Global.adhs.adhs

    ''' <summary>
    ''' The archive folder makes DvRoot an existing directory, so Logon succeeds once DAVIDROOT is
    ''' set. DAVIDROOT is cleared because environment variables are process-wide and would otherwise
    ''' leak from an earlier test. The Windows Forms context makes work posted back to this thread
    ''' run during the DoEvents loops.
    ''' </summary>
    Public Sub New()
        Directory.CreateDirectory(Folder & "/david/archive")
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("DAVIDROOT", Nothing)
        Threading.SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
    End Sub

    ''' <summary>
    ''' Passing False lets the deletes pass quietly in tests that created no keys.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Form?.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree("Software\Tobit", False)
        Registry.ClassesRoot.DeleteSubKeyTree("Wordpad.Document.1", False)
    End Sub

    ''' <summary>
    ''' Name is relative to the server root and uses forward slashes. Missing folders are created
    ''' first. The default empty text suffices where a test only needs the file to exist.
    ''' </summary>
    Private Sub Put(Name As String, Optional Text As String = "")
        Directory.CreateDirectory(Path.GetDirectoryName(Folder & "/david/" & Name))
        File.WriteAllText(Folder & "/david/" & Name, Text)
    End Sub

    ''' <summary>
    ''' The form needs both the user file and the variable. AutoConfigurationWithoutUserFileStops
    ''' sets only the variable and gets the "API only" message.
    ''' </summary>
    Private Sub ServeRoot()
        Put("code/david.usr")
        Environment.SetEnvironmentVariable("DAVIDROOT", DvRoot)
    End Sub

    ''' <summary>
    ''' Show raises Load, which runs the auto-configuration, and DoEvents lets its pending messages
    ''' run before the asserts.
    ''' </summary>
    Private Sub Start()
        Form = New Global.adhs.adhs()
        Form.Show()
        Application.DoEvents()
    End Sub

    Private Function Report() As String
        Return Form.RichTextBox501.Text
    End Function

    ''' <summary>
    ''' The state the form is left in when it gives up: on the third tab, with the settings tab
    ''' disabled, Button302 usable and Button301 not.
    ''' </summary>
    Private Sub AssertStopped()
        Assert.Contains("Abbruch, David nicht verfügbar!", Report())
        Assert.Equal("Abbruch, David nicht verfügbar!", Form.ToolStripStatusLabel1.Text)
        Assert.Same(Form.TabPage3, Form.TabControl1.SelectedTab)
        Assert.False(Form.TabPage2.Enabled)
        Assert.True(Form.Button302.Enabled)
        Assert.False(Form.Button301.Enabled)
    End Sub

    ''' <summary>
    ''' The status label reads "Abgeschlossen" only at the end, so the loop polls it for up to 30
    ''' seconds. The assert after it turns a timeout into a failure.
    ''' </summary>
    Private Sub RunCheck()
        Form.Button102.PerformClick()
        Form.Button201.PerformClick()
        Dim Until As Date = Date.Now.AddSeconds(30)
        Do While Form.ToolStripStatusLabel1.Text <> "Abgeschlossen" And Date.Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Assert.Equal("Abgeschlossen", Form.ToolStripStatusLabel1.Text)
    End Sub

    <Fact>
    Public Sub StartWithoutServerStopsAtProtokoll()
        ' No DAVIDROOT and no registry keys, so both the API logon and the registry lookup fail.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "adhs.pdf"), "adhs.pdf")
        Start()
        Assert.Equal("adhs", Form.Text)
        ' Version() reads the running executable, here the test runner's.
        Assert.StartsWith("adhs 1.0", Form.Label113.Text)
        Assert.True(Form.Button101.Enabled)
        Assert.Contains("Fehler beim Zugriff auf David Registry Werte", Report())
        AssertStopped()
    End Sub

    <Fact>
    Public Sub AutoConfigurationFillsSettings()
        ServeRoot()
        Start()
        Assert.Contains("DvApi32 Stand-in:Gefunden, Zugriff möglich.", Report())
        Assert.Equal("david", Form.TextBox212.Text)
        Assert.Equal("0001", Form.TextBox213.Text)
        Assert.Equal("DvApi32 Stand-in", Form.TextBox202.Text)
        Assert.False(Form.Button101.Enabled)
        Form.Button102.PerformClick()
        Assert.True(Form.TabPage2.Enabled)
        Assert.Same(Form.TabPage2, Form.TabControl1.SelectedTab)
    End Sub

    <Fact>
    Public Sub AutoConfigurationWithoutUserFileStops()
        Environment.SetEnvironmentVariable("DAVIDROOT", DvRoot)
        Start()
        Assert.Contains("DvApi32 Stand-in:Gefunden, Zugriff nur über API möglich. Rechte?", Report())
        AssertStopped()
    End Sub

    ''' <summary>
    ''' ActiveServer names the subkey srv, whose ArchiveRoot points at the served archive. With or
    ''' without the user file, the form only reports and then stops.
    ''' </summary>
    <Theory>
    <InlineData(True, "David:Gefunden, kein API Zugriff möglich")>
    <InlineData(False, "David:Freigabe nicht erreichbar, sowie kein API Zugriff möglich")>
    Public Sub RegistryFallbackOnlyReports(UserFile As Boolean, Expected As String)
        If UserFile Then Put("code/david.usr")
        Dim Servers As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Tobit\Tobit InfoCenter\Servers")
        Servers.SetValue("ActiveServer", "srv")
        Servers.CreateSubKey("srv").SetValue("ArchiveRoot", DvRoot & "\archive\")
        Start()
        Assert.Contains("Suche David Server via Registry" & vbLf & Expected & vbLf, Report())
        AssertStopped()
    End Sub

    <Fact>
    Public Sub CheckReportsEveryFault()
        ServeRoot()
        ' Row fills in the remaining fields with 0 attachments, e.g. "dvDocumentItem;D1;d1" & Row
        ' gives "dvDocumentItem;D1;d1;0;2019-05-01 12:00:00".
        Dim Row As String = ";0;2019-05-01 12:00:00" & vbLf
        Put("archive/user/archive.dat", "Benutzer" & vbLf &
            "dvMailItem;M1;m1;2;2019-05-01 12:00:00" & vbLf &
            "dvDocumentItem;D1;d1" & Row &
            "dvAddressItem;A1;a1;1;2019-05-01 12:00:00" & vbLf &
            "dvMailItem;M2;" & DvRoot & "\archive\system\david\errlog\e1" & Row &
            "dvMailItem;M3;" & DvRoot & "\other\v1;1;2019-05-01 12:00:00" & vbLf &
            "dvAddressItem;A2;" & DvRoot & "\other\a2;1;2019-05-01 12:00:00" & vbLf &
            "dvMailItem;M4;/outside/x1" & Row &
            "dvMailItem;M5;/outside/x2" & Row)
        Put("archive/user/m1.001")
        Put("archive/user/m1.$00")
        Put("archive/user/a1.$00")
        Put("other/v1.$00")
        Put("other/a2.001")
        Put("other/a2.$00")
        Put("archive/user/pck/archive.dat", "Gepackt" & vbLf & "dvMailItem;P1;p1" & Row & "dvTiffItem;P2;p2" & Row)
        Put("archive/user/pck/archive.pck")
        Put("archive/media/archive.dat", "Medien" & vbLf & "dvDocumentItem;F1;f1" & Row)
        Put("archive/media/f1.001")
        Put("archive/faxbox/archive.dat", "Fax" & vbLf & "dvDocumentItem;F1;f1" & Row)
        ' 11 objects are expected: 8 entries in user, 2 in user/pck and 1 in media. Faxbox does
        ' not appear in the folder list. The 7 faults are the five "Fehler" lines plus the ArcUtil
        ' and compressed-folder lines. M4 and M5 lie outside the root, and A2 has all its files,
        ' so none of the three is reported.
        Start()
        Form.CheckBox222.Checked = False
        RunCheck()

        Dim Expected As String = vbLf & vbLf &
            "Fehler Mailanhang " & DvRoot & "\archive\user\m1 Nr.1" & vbLf &
            "Fehler dvDocumentItem " & DvRoot & "\archive\user\d1.001" & vbLf &
            "Fehler dvAddressItem " & DvRoot & "\archive\user\a1.001" & vbLf &
            "Fehler ErrLog dvMailItem " & DvRoot & "\archive\system\david\errlog\e1.001" & vbLf &
            "Fehler Verknüpfung dvMailItem " & DvRoot & "\other\v1.001" & vbLf &
            "ArcUtil anwenden auf user" & vbLf &
            "Der Ordner 'user/pck' ist komprimiert." & vbLf & vbLf & "Abgeschlossen" & vbLf
        Assert.Contains(Expected, Report())
        Assert.Equal(100, Form.ProgressBar501.Value)
        Assert.Equal("100%", Form.Label503.Text)

        Dim Log() As String = File.ReadAllLines("adhs.log")
        Assert.Equal("Start der Überprüfung von DvApi32 Stand-in", Log(0))
        ' The lines after the four-line header, up to the first empty one, name the folders
        ' checked. They are sorted because their order is not fixed.
        Dim Folders As String() = Log.Skip(4).TakeWhile(Function(Line) Line <> "").OrderBy(Function(Line) Line).ToArray()
        Assert.Equal({"media", "user", "user/pck"}, Folders)
        Assert.Contains("Überprüfung abgeschlossen (11 Objekte, 7 Fehler)", Log)
        Assert.Contains(Expected, File.ReadAllText("adhs.log"))
        Assert.True(Form.Button301.Enabled)
    End Sub

    ''' <summary>
    ''' WORDPAD.EXE is a shell script that writes its first argument to wordpad.args, so the test
    ''' can see what the form passed.
    ''' </summary>
    <Fact>
    Public Sub LogfileOpensLogInRegisteredWordpad()
        ServeRoot()
        Put("archive/user/archive.dat", "Benutzer" & vbLf)
        File.WriteAllText("WORDPAD.EXE", "#!/bin/sh" & vbLf & "printf %s ""$1"" > wordpad.args" & vbLf)
        Process.Start("chmod", "+x WORDPAD.EXE").WaitForExit()
        ' The form finds the program through the path in this "@path,-id" value.
        Registry.ClassesRoot.CreateSubKey("Wordpad.Document.1").SetValue("FriendlyTypeName", "@" & Folder & "\WORDPAD.EXE,-190")
        Start()
        RunCheck()
        Form.Button301.PerformClick()
        Dim Until As Date = Date.Now.AddSeconds(10)
        Do Until File.Exists("wordpad.args") OrElse Date.Now > Until
            Threading.Thread.Sleep(50)
        Loop
        ' The file can exist before printf has finished writing, hence the short extra wait.
        Threading.Thread.Sleep(100)
        Assert.Equal(".\adhs.log", File.ReadAllText("wordpad.args"))
    End Sub
End Class

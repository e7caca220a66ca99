Imports System.Reflection
Imports FFAInstaller
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each job through the installer's own pages and buttons, on the form instances that the installer
''' itself opens (My.Forms), installing into a folder of its own. The shared registry key is taken
''' away before each test and put back as it was after it.
''' </summary>
Public Class InstallerTests
    Implements IDisposable

    Private Const KeyName As String = "Software\TelriVio\Files&Folders Access"
    Private Shared ReadOnly MyProject As Type = GetType(frmLanguage).Assembly.GetType("FFAInstaller.My.MyProject")
    ''' <summary>The installer's own folder, where it finds the files it copies.</summary>
    Private Shared ReadOnly Src As String = IO.Path.GetDirectoryName(GetType(frmLanguage).Assembly.Location)
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "FFAInstallerTests" & Guid.NewGuid.ToString("N"))
    Private ReadOnly OldValues As Dictionary(Of String, Object)

    Public Sub New()
        IO.Directory.CreateDirectory(Dir & "/Desktop")
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", Dir & "/Desktop")
        ' Started as FFAInstaller.exe, My.Application.Info describes that program; under the test
        ' host it is set to it here.
        Dim App As Object = MyProject.GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        GetType(ApplicationServices.ApplicationBase).GetField("m_AssemblyInfo", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(App, New ApplicationServices.AssemblyInfo(GetType(frmLanguage).Assembly))
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
        If Key IsNot Nothing Then
            OldValues = Key.GetValueNames.ToDictionary(Function(n) n, Function(n) Key.GetValue(n))
            Key.Close()
            Registry.CurrentUser.DeleteSubKeyTree(KeyName)
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each F As Form In Application.OpenForms.Cast(Of Form).ToList
            F.Dispose()
        Next
        If Registry.CurrentUser.OpenSubKey(KeyName) IsNot Nothing Then Registry.CurrentUser.DeleteSubKeyTree(KeyName)
        If OldValues IsNot Nothing Then
            Dim Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
            For Each Pair In OldValues
                Key.SetValue(Pair.Key, Pair.Value)
            Next
            Key.Close()
        End If
        If IO.Directory.Exists(Dir) Then IO.Directory.Delete(Dir, True)
    End Sub

    ''' <summary>The installer's own instance of the form (My.Forms.Name).</summary>
    Private Shared Function Page(ByVal Name As String) As Form
        Dim MyForms As Object = MyProject.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Return CType(MyForms.GetType().GetProperty(Name).GetValue(MyForms), Form)
    End Function

    Private Shared Function Ctl(ByVal F As Form, ByVal Name As String) As Control
        Return F.Controls.Find(Name, True)(0)
    End Function

    Private Shared Sub Click(ByVal F As Form, ByVal Name As String)
        CType(Ctl(F, Name), Button).PerformClick()
    End Sub

    Private Shared Function Check(ByVal F As Form, ByVal Name As String) As CheckBox
        Return CType(Ctl(F, Name), CheckBox)
    End Function

    ''' <summary>A folder in Dir as a Windows path, the way the installer joins its paths.</summary>
    Private Function Win(ByVal Name As String) As String
        Return (Dir & "/" & Name).Replace("/", "\")
    End Function

    ''' <summary>Language page (in the language given), licence page, settings page.</summary>
    Private Shared Function Settings(Optional ByVal Lang As Integer = 0) As Form
        Dim L As Form = Page("frmLanguage")
        L.Show()
        CType(Ctl(L, "cmblang"), ComboBox).SelectedIndex = Lang
        Click(L, "cmdnext")
        Click(Page("frmLicense"), "cmdnext")
        Return Page("frmsettings")
    End Function

    ''' <summary>Installs into Dir\FFA, Start-menu folder Dir\Start\TelriVio; returns the install page.</summary>
    Private Function Install() As Form
        Dim S As Form = Settings()
        Ctl(S, "txtpath").Text = Win("FFA")
        Ctl(S, "txtallprogpath").Text = Win("Start\TelriVio")
        Check(S, "chkpsexec").Checked = True
        Click(S, "cmdnext")
        Return Page("frminstall")
    End Function

    Private Shared Function Items(ByVal F As Form) As List(Of String)
        Return CType(Ctl(F, "lstoperations"), ListBox).Items.Cast(Of Object).Select(Function(i) i.ToString).ToList
    End Function

    ''' <summary>Runs Action, answering each dialog it opens with the button Text; returns how many.</summary>
    Private Shared Function Answering(ByVal Text As String, ByVal Action As Action) As Integer
        Dim Count As Integer
        Dialogs.WithAnswers(Action, Sub(d)
                                        If d.Modal Then
                                            Count += 1
                                            Dialogs.Click(d, Text)
                                        End If
                                    End Sub)
        Return Count
    End Function

    ''' <summary>Users.FFA as Files &amp; Folders Access reads it: version, first user, password.</summary>
    Private Function FirstUser() As String()
        Dim Users As New frminstall.UsersList
        FileOpen(1, Dir & "/FFA/Users.FFA", OpenMode.Binary)
        FileGet(1, Users)
        FileClose(1)
        Dim Crypt As New Crypt With {.AValue = 1, .BValue = 86, .CValue = 15, .DValue = 2, .MValue = 5, .QValue = 4}
        Return {Users.FileVersion, Users.Users(0).Name, Crypt.Decrypt(Users.Users(0).PWD)}
    End Function

    ''' <summary>Puts the installed data file Name back in an older version, made by FileTools' own Handler.</summary>
    Private Sub MakeOld(ByVal Name As String, ByVal Handler As String)
        Dim Tool As New FileTools.frmmain
        Tool.txtpath.Text = Dir & "/FFA/" & Name
        Tool.cmdlineUpdate = True
        Tool.OutputPath = Dir & "/old.FFA"
        For Each Method As String In {"cmdinfo_Click", Handler}
            GetType(FileTools.frmmain).GetMethod(Method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Tool, {Nothing, EventArgs.Empty})
        Next
        Tool.Dispose()
        IO.File.Copy(Dir & "/old.FFA", Dir & "/FFA/" & Name, True)
    End Sub

    <Fact>
    Public Sub LanguagePage_ListsLanguages_ShowsTheirTexts_HasHelp_AndCloseAsks()
        Dim L As Form = Page("frmLanguage")
        L.Show()
        Dim Lang As ComboBox = CType(Ctl(L, "cmblang"), ComboBox)
        Assert.Equal({"English", "Italiano"}, Lang.Items.Cast(Of Object).Select(Function(i) i.ToString))
        Assert.False(Ctl(L, "cmdnext").Enabled)
        Lang.SelectedIndex = 1
        Assert.Equal(Languages.Installer.Welcome.WelcomeText(1), Ctl(L, "txtwelcome").Text)
        Assert.Equal("Chiudi", Ctl(L, "cmdclose").Text)
        Lang.SelectedIndex = 0
        Assert.Equal(Languages.Installer.Welcome.WelcomeText(0), Ctl(L, "txtwelcome").Text)
        Assert.Equal("Close", Ctl(L, "cmdclose").Text)
        Assert.True(Ctl(L, "cmdnext").Enabled)
        ' Help opens Help\index.htm from the installer's folder.
        Assert.Contains("Files &amp; Folders Access", IO.File.ReadAllText(Src & "/Help/index.htm"))
        ' Close asks first; No keeps the installer open.
        Assert.Equal(1, Answering("No", Sub() Click(L, "cmdclose")))
        Assert.True(L.Visible)
    End Sub

    <Fact>
    Public Sub LicencePage_ShowsTheLicence_NextOpensSettings_BackOpensLanguage()
        Dim L As Form = Page("frmLanguage")
        L.Show()
        CType(Ctl(L, "cmblang"), ComboBox).SelectedIndex = 1
        Click(L, "cmdnext")
        Dim Lic As Form = Page("frmLicense")
        Assert.True(Lic.Visible)
        Assert.False(L.Visible)
        Assert.Equal("Accetto ->", Ctl(Lic, "cmdnext").Text)
        Assert.StartsWith("Files & Folders Access - Licence", Ctl(Lic, "txtwelcome").Text)
        Click(Lic, "cmdnext")
        Dim S As Form = Page("frmsettings")
        Assert.True(S.Visible)
        Assert.False(Lic.Visible)
        Click(S, "cmdback")
        Assert.True(Page("frmLanguage").Visible)
        Assert.False(S.Visible)
    End Sub

    <Fact>
    Public Sub SettingsPage_BrowsesForAFolder_AndUninstallAndUpdateDisableEachOther()
        Dim S As Form = Settings()
        Dim Folder As FolderBrowserDialog = CType(S.GetType().GetProperty("Folder", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(S), FolderBrowserDialog)
        Folder.SelectedPath = Dir
        Dialogs.WithAnswers(Sub() Click(S, "cmdBrowse"), Sub(d) CType(d.AcceptButton, Button).PerformClick())
        Assert.Equal(Dir, Ctl(S, "txtpath").Text)
        Check(S, "chkUninstall").Checked = True
        Assert.False(Check(S, "chkupdate").Enabled)
        Assert.False(Ctl(S, "txtpath").Enabled)
        Check(S, "chkUninstall").Checked = False
        Check(S, "chkupdate").Checked = True
        Assert.False(Check(S, "chkUninstall").Enabled)
        Assert.False(Ctl(S, "cmdBrowse").Enabled)
        Check(S, "chkupdate").Checked = False
        Assert.True(Check(S, "chkUninstall").Enabled)
        Assert.True(Ctl(S, "txtpath").Enabled)
    End Sub

    <Fact>
    Public Sub Install_WritesFolderFilesDataFilesRegistryAndShortcuts_AndSaysSoWhenRunAgain()
        Dim I As Form = Install()
        Assert.True(Ctl(I, "cmdnext").Enabled)
        Assert.Contains("File created: Users.FFA", Items(I))
        Assert.Contains("Link created: Desktop", Items(I))
        For Each Name As String In {"FilesAndFolders Access.exe", "FileTools.exe", "Languages.dll", "MsgError.dll", "Psexec.exe", "Help/index.htm", "Users.FFA", "List.FFA", "BIG.FFA"}
            Assert.True(IO.File.Exists(Dir & "/FFA/" & Name), Name)
        Next
        ' Users.FFA holds Admin with the password Admin, encrypted as Files & Folders Access reads it.
        Assert.Equal({"2.0", "Admin", "Admin"}, FirstUser())
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
        Assert.Equal({Win("FFA"), "0", "1", "False", "False", ""}, {"FFAPath", "Language", "LogInView", "ChangeUser", "SaveLog", "LogPath"}.Select(Function(n) CStr(Key.GetValue(n))))
        Key.Close()
        Assert.Contains("TargetPath=" & Win("FFA") & "\FilesAndFolders Access.exe", IO.File.ReadAllText(Dir & "/Start/TelriVio/Files & Folders Access.lnk"))
        Assert.True(IO.File.Exists(Dir & "/Desktop/Files & Folders Access.lnk"))
        I.Close()
        ' Installing again only says that it is installed.
        Assert.Equal(1, Answering("OK", Sub() Install()))
        Assert.Empty(Items(Page("frminstall")))
    End Sub

    <Fact>
    Public Sub Install_RetriesAFailedStep()
        ' A Languages.dll left in the folder stops its copy; once it is taken away, Retry (the error
        ' window's second answer) copies it and the install goes on.
        IO.Directory.CreateDirectory(Dir & "/FFA")
        IO.File.WriteAllText(Dir & "/FFA/Languages.dll", "old")
        Dim Errors As Integer
        Dialogs.WithAnswers(Sub() Install(), Sub(d)
                                                 If Not d.Modal Then Return
                                                 Errors += 1
                                                 IO.File.Delete(Dir & "/FFA/Languages.dll")
                                                 Dialogs.Click(d, "Cancel")
                                             End Sub)
        Assert.Equal(1, Errors)
        Assert.True(Ctl(Page("frminstall"), "cmdnext").Enabled)
        Assert.Equal(IO.File.ReadAllBytes(Src & "/Languages.dll"), IO.File.ReadAllBytes(Dir & "/FFA/Languages.dll"))
    End Sub

    <Fact>
    Public Sub Update_CopiesFilesAgain_RewritesRegistry_AndConvertsOlderDataFiles()
        Install().Close()
        ' An item whose adder has no password, as Files & Folders Access saves an adder missing from Users.FFA.
        Dim List As New frminstall.List With {.FileVersion = "2.0", .Folders = {},
            .Files = {New frminstall.File With {.Name = "a.txt", .Path = Win("a.txt"), .Adder = New frminstall.User With {.Name = "eve"}}}}
        FileOpen(1, Dir & "/FFA/List.FFA", OpenMode.Binary)
        FilePut(1, List)
        FileClose(1)
        MakeOld("Users.FFA", "mnuusers1_0_Click")
        MakeOld("List.FFA", "mnulist1_1_Click")
        IO.File.WriteAllText(Dir & "/FFA/FileTools.exe", "old")
        Registry.CurrentUser.OpenSubKey(KeyName, True).SetValue("LogInView", "0")
        Dim S As Form = Settings()
        Check(S, "chkupdate").Checked = True
        Click(S, "cmdnext")
        Dim U As Form = Page("frmupdate")
        Assert.Equal(Win("FFA"), Ctl(U, "txtpath").Text)
        ' The language list and the path have labels of their own.
        Assert.Equal({"Select a language for the program:", "Program's Path:"}, {Ctl(U, "Label1").Text, Ctl(U, "Label3").Text})
        CType(Ctl(U, "cmblang"), ComboBox).SelectedIndex = 1
        ' Only the message that the update is complete: neither file failed to convert.
        Assert.Equal(1, Answering("OK", Sub() Click(U, "cmdnext")))
        Assert.Equal(IO.File.ReadAllBytes(Src & "/FileTools.exe"), IO.File.ReadAllBytes(Dir & "/FFA/FileTools.exe"))
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName)
        Assert.Equal({"1", "1"}, {CStr(Key.GetValue("Language")), CStr(Key.GetValue("LogInView"))})
        Key.Close()
        Assert.Equal({"2.0", "Admin", "Admin"}, FirstUser())
        List = New frminstall.List
        FileOpen(1, Dir & "/FFA/List.FFA", OpenMode.Binary)
        FileGet(1, List)
        FileClose(1)
        Assert.Equal({"2.0", "a.txt", "eve"}, {List.FileVersion, List.Files(0).Name, List.Files(0).Adder.Name})
    End Sub

    <Fact>
    Public Sub Update_ShowsTheErrorWindowWhenAStepFails()
        Install().Close()
        Dim S As Form = Settings()
        Check(S, "chkupdate").Checked = True
        Click(S, "cmdnext")
        Dim U As Form = Page("frmupdate")
        ' A file where the program's folder should be: Help cannot be copied into it.
        IO.File.WriteAllText(Dir & "/file", "")
        Ctl(U, "txtpath").Text = Win("file")
        Assert.Equal(1, Answering("Cancel", Sub() Click(U, "cmdnext")))
    End Sub

    <Fact>
    Public Sub Uninstall_RemovesFilesHelpShortcutsAndRegistryKey()
        Install().Close()
        Dim S As Form = Settings()
        Ctl(S, "txtallprogpath").Text = Win("Start\TelriVio")
        Check(S, "chkUninstall").Checked = True
        ' The one error: the disc-check value, which no install writes, is not there to delete.
        Assert.Equal(1, Answering("Continue", Sub() Click(S, "cmdnext")))
        Dim I As Form = Page("frminstall")
        Assert.True(Ctl(I, "cmdnext").Enabled)
        Assert.False(IO.Directory.Exists(Dir & "/FFA"))
        Assert.False(IO.Directory.Exists(Dir & "/Start"))
        Assert.False(IO.File.Exists(Dir & "/Desktop/Files & Folders Access.lnk"))
        Assert.Null(Registry.CurrentUser.OpenSubKey(KeyName))
    End Sub
End Class

Imports System.Reflection
Imports Microsoft.Win32
Imports FilesAndFolders_Access

''' <summary>
''' File › Settings and Users › Authenticate as system, with the program started as the installer
''' leaves it (not run as system).
''' </summary>
Public Class SettingsTests

    Private Const Key As String = "Software\TelriVio\Files&Folders Access"

    ''' <summary>
    ''' Runs Action with the program's registry key as the installer writes it, then puts back what
    ''' the key held before (other runs share it).
    ''' </summary>
    Private Shared Sub WithKey(ByVal ProgPath As String, ByVal Action As Action)
        Dim Old As RegistryKey = Registry.CurrentUser.OpenSubKey(Key)
        Dim Values As Dictionary(Of String, Object) = Nothing
        If Old IsNot Nothing Then Values = Old.GetValueNames().ToDictionary(Function(n) n, Function(n) Old.GetValue(n)) : Old.Close()
        Using New1 As RegistryKey = Registry.CurrentUser.CreateSubKey(Key)
            New1.SetValue("ChangeUser", "False") : New1.SetValue("FFAPath", ProgPath) : New1.SetValue("Language", 0)
            New1.SetValue("LogInView", "1") : New1.SetValue("SaveLog", "False") : New1.SetValue("LogPath", "")
        End Using
        Try
            Action()
        Finally
            If Values Is Nothing Then
                Registry.CurrentUser.DeleteSubKey(Key)
            Else
                Using Back As RegistryKey = Registry.CurrentUser.CreateSubKey(Key)
                    For Each Name As String In Back.GetValueNames().Except(Values.Keys)
                        Back.DeleteValue(Name)
                    Next
                    For Each Value In Values
                        Back.SetValue(Value.Key, Value.Value)
                    Next
                End Using
            End If
        End Try
    End Sub

    <Fact>
    Public Sub Settings_SavesTheLanguageThatTheNextStartReads()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Main.RAS = False
            WithKey(Main.ProgPath, Sub()
                                       Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SettingsToolStripMenuItem"),
                                                           Sub(f)
                                                               CType(Ffa.Part(f, "cmblang"), ComboBox).SelectedIndex = 1
                                                               Dialogs.Click(f, "Save")
                                                           End Sub)
                                       ' The program's normal start (My/MyApplication.vb) reads the key, then
                                       ' fails on the Windows account, which Mono does not give.
                                       Dim App As Object = GetType(frmmain).Assembly.GetType("FilesAndFolders_Access.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
                                       Dim Startup As MethodInfo = App.GetType().GetMethod("MyApplication_Startup", BindingFlags.NonPublic Or BindingFlags.Instance)
                                       Dim Failed As Exception = Record.Exception(Sub() Startup.Invoke(App, {App, New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)({}))}))
                                       Assert.IsType(Of NotImplementedException)(Failed.InnerException)
                                   End Sub)
            Assert.Equal(1, Main.LangID)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AuthenticateAsSystem_WritesSettTmpThatThePsexecRestartReadsInRasMode()
        Dim Main As frmmain = Ffa.Start(0)
        Dim Exe As String = GetType(frmmain).Assembly.Location
        Dim Sett As String = IO.Path.Combine(IO.Path.GetDirectoryName(Exe), "Sett.tmp")
        Dim Psexec, Program As Process
        Try
            Main.RAS = False
            Main.LoggedUser.RAS = True
            ' The installer copies Psexec.exe into the program's folder when asked.
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(Exe), "Psexec.exe"), IO.Path.Combine(Main.ProgPath, "Psexec.exe"))
            ' Yes would restart the program and End this process, which here runs the tests: No.
            Dim Asked As Boolean = False
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "AuthenticateAsSystemToolStripMenuItem"),
                                Sub(f)
                                    Asked = f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "No")
                                    Dialogs.Click(f, If(Asked, "No", "OK"))
                                End Sub)
            Assert.True(Asked)
            Assert.Equal(Main.ProgPath & "|0|1|False|False|", IO.File.ReadAllText(Sett))
        Finally
            Main.Close()
        End Try
        ' The restart that Yes starts: the /ras start reads Sett.tmp, deletes it and stays open.
        Psexec = Process.Start(New ProcessStartInfo(IO.Path.Combine(Main.ProgPath, "Psexec.exe"), "-i -s """ & Exe & """ /ras") With {.UseShellExecute = False})
        Try
            For i As Integer = 1 To 300
                If Not IO.File.Exists(Sett) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.False(IO.File.Exists(Sett))
            Assert.False(Psexec.HasExited)
        Finally
            ' The program started by Psexec.exe is its child process.
            Program = Process.GetProcesses().FirstOrDefault(Function(p) IO.File.Exists("/proc/" & p.Id & "/stat") AndAlso IO.File.ReadAllText("/proc/" & p.Id & "/stat").Split(")"c).Last().Split(" "c)(2) = CStr(Psexec.Id))
            If Program IsNot Nothing Then Program.Kill()
            Psexec.WaitForExit(10000)
        End Try
    End Sub
End Class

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

End Class

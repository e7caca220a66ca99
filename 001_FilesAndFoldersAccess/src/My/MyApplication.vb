' Loads the main form's startup settings from one of two sources before it shows. If a "/ras"
' argument is present, it reads six pipe-separated values from Sett.tmp beside the executable,
' uses the LocalSystem SID as the user, sets RAS, and then deletes its temporary files. Otherwise
' it reads the same settings from a current-user registry key and uses the signed-in user's SID.
' Both paths set the Everyone SID (S-1-1-0).
Imports Microsoft.Win32
Imports System.Security.Principal

Namespace My
    Partial Friend Class MyApplication
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            Dim sett As Object
            My.Forms.frmmain.AddLog("Started")
            For i = 0 To My.Application.CommandLineArgs.Count - 1
                If My.Application.CommandLineArgs(i) = "/ras" Then
                    ' Fields in order are program path, language ID, log-in-view, change-user
                    ' flag, save-log flag and log path; a file with fewer than six fields makes
                    ' the indexing below throw.
                    sett = Split(My.Computer.FileSystem.ReadAllText(My.Application.Info.DirectoryPath & "\Sett.tmp"), "|")
                    My.Forms.frmmain.ProgPath = sett(0)
                    My.Forms.frmmain.LangID = CInt(sett(1))
                    My.Forms.frmlogwin.LogInView = CInt(sett(2))
                    My.Forms.frmmain.DoChangeUser = CBool(sett(3))
                    My.Forms.frmmain.SaveLog = CBool(sett(4))
                    My.Forms.frmmain.LogPath = sett(5)
                    My.Forms.frmmain.UserID = New SecurityIdentifier("S-1-5-18")
                    My.Forms.frmmain.Everyone = New SecurityIdentifier("S-1-1-0")
                    My.Forms.frmmain.RAS = True
                    ' Run.bat is looked for at the root of the executable's drive, taken from the
                    ' path's first character, so "C:\Tools" gives "C:\Run.bat".
                    If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Run.bat") Then _
                        My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath.Substring(0, 1) & ":\Run.bat", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    ' Sett.tmp is deleted permanently once read, so its settings are used only
                    ' once.
                    My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\Sett.tmp", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
                    My.Application.MainForm = My.Forms.frmmain
                End If
            Next
            ' RAS is set only when "/ras" was seen, so the registry is read only in a normal
            ' start.
            If My.Forms.frmmain.RAS = False Then
                With Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access")
                    ' Missing values come back as Nothing, which CInt and CBool turn into 0 and
                    ' False.
                    My.Forms.frmmain.ProgPath = CStr(.GetValue("FFAPath"))
                    My.Forms.frmmain.LangID = CInt(.GetValue("Language"))
                    My.Forms.frmlogwin.LogInView = CInt(.GetValue("LogInView"))
                    My.Forms.frmmain.DoChangeUser = CBool(.GetValue("ChangeUser"))
                    My.Forms.frmmain.SaveLog = CBool(.GetValue("SaveLog"))
                    My.Forms.frmmain.LogPath = CStr(.GetValue("LogPath"))
                    My.Forms.frmmain.UserID = New SecurityIdentifier(WindowsIdentity.GetCurrent.User.Value)
                    My.Forms.frmmain.Everyone = New SecurityIdentifier("S-1-1-0")
                End With
            End If
        End Sub
    End Class
End Namespace

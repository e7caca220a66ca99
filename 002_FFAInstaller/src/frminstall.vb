' Installs or uninstalls a desktop program for the current Windows user, with the Uninstall flag
' choosing the route as soon as the form loads. Installing creates the target folder chain and
' writes a settings key under HKEY_CURRENT_USER. It then copies the program files, writes three
' binary data files from the structures at the end of the form, and optionally creates shortcuts.
' Uninstalling reads the stored folder back from that key and undoes the same steps, while
' AppInstalled guards both routes by the key's existence and CreatePath and DeletePath build and
' remove folder chains one level at a time. Most steps append a line to lstoperations and advance
' Progress, and cmdnext is enabled only after the chosen route finishes.
Imports IWshRuntimeLibrary
Imports Microsoft.Win32
Imports FFAInstaller.frminstall

Public Class frminstall

    ''' <summary>
    ''' Check if application is installed
    ''' </summary>
    ''' <returns>True if installed, False if not installed</returns>
    Function AppInstalled() As Boolean
        Dim regkey As RegistryKey

        ' The settings key's existence is the only installed marker: OpenSubKey returns Nothing
        ' when the key is missing, so a key left with no values still counts as installed. Close
        ' runs only in the Else branch because there is nothing to close when the key was not
        ' found.
        regkey = Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access")

        If IsNothing(regkey) Then
            AppInstalled = False
        Else
            AppInstalled = True
            regkey.Close()
        End If

    End Function

    Private Sub frminstall_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        On Error GoTo err_Renamed

        ' The Graphics object from CreateGraphics belongs to this method and is disposed at the
        ' end, and each Pen is disposed by its Using block after its two lines, so 512 pens are
        ' created and released per paint.
        Dim g As System.Drawing.Graphics = CreateGraphics()

        Dim i As Integer = 0

        ' Draws a band two pixels tall at y 47 and 48. Pass i draws from x=i to x=500-i in colour
        ' (255-i, 255-i, 255), so each later, shorter line overwrites the middle of the earlier
        ' ones: the ends stay near white and the centre ends near pure blue. For example, i=100
        ' draws x 100 to 400 in (155,155,255). From i=250 on, the lines are zero length or run
        ' right to left over the last few centre pixels.
        While i < 256
            Dim c As Color = Color.FromArgb(255 - i, 255 - i, 255)
            Using P As New Pen(c)
                g.DrawLine(P, i, 48, 500 - i, 48)
                g.DrawLine(P, i, 47, 500 - i, 47)
            End Using
            i = i + 1
        End While


        ' i must be reset before the second loop, which repeats the same gradient for the lower
        ' band at y 342 and 343.
        i = 0

        While i < 256
            Dim c As Color = Color.FromArgb(255 - i, 255 - i, 255)
            Using P As New Pen(c)
                g.DrawLine(P, i, 343, 500 - i, 343)
                g.DrawLine(P, i, 342, 500 - i, 342)
            End Using
            i = i + 1
        End While
        g.Dispose()

        Exit Sub
err_Renamed:
        ' Exi ends the process. Same falls out of the Select and leaves the method without
        ' repeating the failed line. Nxt resumes at the statement after the one that failed.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Exi
                End
            Case MsgError.Resume.Same

            Case MsgError.Resume.Nxt
                Resume Next
        End Select
    End Sub

    Private Sub cmdback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdback.Click
        On Error GoTo err_Renamed

        ' The settings form is shown and brought forward before this form closes, so a window
        ' stays on screen throughout.
        frmsettings.Show()
        frmsettings.BringToFront()
        Me.Close()

        Exit Sub
err_Renamed:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Exi
                End
            Case MsgError.Resume.Same

            Case MsgError.Resume.Nxt
                Resume Next
        End Select
    End Sub

    ''' <summary>
    ''' End stops the whole process at once without the usual form closing events; this button is
    ''' enabled only at the end of frminstall_Load.
    ''' </summary>
    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        End
    End Sub

    ''' <summary>
    ''' Appends Folders(I) to the running path and creates that directory if it is missing; TPath is
    ''' ByRef, so the caller's prefix grows by one level per call. False means the level now exists,
    ''' and True means an IOException occurred and the caller should stop. For example, Folders
    ''' {"C:","A","B"} with TPath "C:" gives "C:\A" at I=1 and "C:\A\B" at I=2. Other exception
    ''' types are not caught and reach the caller's On Error handler.
    ''' </summary>
    Private Function CreatePath(ByRef TPath As String, ByRef Folders() As String, ByVal I As String) As Boolean
        Try
            TPath = TPath & "\" & Folders(I)

            If Not My.Computer.FileSystem.DirectoryExists(TPath) Then
                My.Computer.FileSystem.CreateDirectory(TPath)
            End If

            Return False
        Catch ex As IO.IOException
            Return True
        End Try
    End Function

    Private Function DeletePath(ByRef Folders() As String, ByVal I As String) As Boolean
        Try
            My.Computer.FileSystem.DeleteDirectory(Folders(Folders.GetUpperBound(0) - (I)), FileIO.DeleteDirectoryOption.ThrowIfDirectoryNonEmpty)
            Return False

        Catch ex As IO.IOException
            Return True
        End Try
    End Function

    Private Sub frminstall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_Renamed

        ' All the work runs synchronously inside Load, so the form is shown and raised first, and
        ' the DoEvents call lets it paint the cleared list and zeroed progress bar before the long
        ' steps begin.
        Me.Show()
        Me.BringToFront()

        Dim AllShortcut As IWshShortcut
        Dim I As Integer
        Dim Folders() As String
        Dim PPath As String = ""

        Dim Shell As New WshShell()
        Dim ProgPath As String = My.Computer.FileSystem.SpecialDirectories.Programs & "\TelriVio\Files & Folders Access"

        lstoperations.Items.Clear()

        ' Interface texts are set for the current Lang before any status line is added.
        Languages.Installer.Install.InterfaceTexts(Me, Lang)

        Progress.Value = 0
        My.Application.DoEvents()

        If Uninstall = False Then
            'Check if application is already installed
            If AppInstalled() = True Then
                ' The install route refuses to run over an existing installation and returns
                ' without reaching the line that enables cmdnext.
                MsgBox(Languages.Installer.Install.AppInstalled(Lang), vbOKOnly + vbCritical)
                'End the Install
                Exit Sub
            End If

            lstoperations.Items.Add("Installing ...")
            ' Maximum is 16 because this route has exactly 16 Progress.Value += 1 steps; the Help
            ' copy and the Psexec and FileTools copies advance nothing. Adding a step without
            ' raising Maximum makes Value exceed Maximum, which the ProgressBar rejects with an
            ' error that lands in the handler.
            Progress.Maximum = 16


            'Create Path if not exists
            If My.Computer.FileSystem.DirectoryExists(Path) = False Then
                ' Builds Path one level at a time from its first segment. For example, "D:\Apps\X"
                ' splits into {"D:","Apps","X"}, and D:\Apps and then D:\Apps\X are created if
                ' missing. This loop has no IOException stop, so a failure goes to the error
                ' handler. PPath ends equal to Path in both branches.
                Folders = Path.Split("\")
                Dim TPath As String = ""

                TPath = Folders(0)

                For I = 1 To Folders.GetUpperBound(0)
                    TPath = TPath & "\" & Folders(I)

                    If Not My.Computer.FileSystem.DirectoryExists(TPath) Then
                        My.Computer.FileSystem.CreateDirectory(TPath)
                    End If
                Next

                PPath = Path
                lstoperations.Items.Add("Created path: " & PPath)
            Else
                PPath = Path
            End If
            Progress.Value += 1

            'Create Registry Key
            Registry.CurrentUser.CreateSubKey("Software\TelriVio\Files&Folders Access")
            lstoperations.Items.Add("Created registry key")
            Progress.Value += 1

            'Create Registry Values
            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("ChangeUser", "False")
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("FFAPath", PPath)
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("Language", ProgLang)
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("LogInView", "1")
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("SaveLog", "False")
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("LogPath", "")
            lstoperations.Items.Add("Created registry value")
            Progress.Value += 1

            'Copy files, libraries and help
            My.Computer.FileSystem.CopyDirectory(My.Application.Info.DirectoryPath + "\Help", PPath + "\Help", True)

            ' The Help copy overwrites existing files and has no log line or progress step. The
            ' CopyFile calls pass no overwrite flag, so an existing target raises an IOException;
            ' in the handler, Same retries the copy and Nxt skips it.
            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\FilesAndFolders Access.exe", PPath + "\FilesAndFolders Access.exe")
            lstoperations.Items.Add("File copied: FilesAndFolders Access.exe")
            Progress.Value += 1

            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\Languages.dll", PPath + "\Languages.dll")
            lstoperations.Items.Add("File copied: Languages.dll")
            Progress.Value += 1

            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\MsgError.dll", PPath + "\MsgError.dll")
            lstoperations.Items.Add("File copied: MsgError.dll")
            Progress.Value += 1

            ' This executable is optional, which is why the uninstall route checks FileExists
            ' before deleting it.
            If Psexec = True Then
                My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\Psexec.exe", PPath + "\Psexec.exe")
                lstoperations.Items.Add("File copied: Psexec.exe")
            End If

            My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath + "\FileTools.exe", PPath + "\FileTools.exe")
            lstoperations.Items.Add("File copied: FileTools.exe")

            'Create Files to Config
            'Users.FFA
            Dim Encrypt As New Crypt
            ' Users.FFA starts with one user, "Admin", at Level 0 with every permission flag True
            ' except AutoLogIn, ChangeOther and RAS.
            Dim Ulist As New UsersList

            Ulist.FileVersion = "2.0"
            ReDim Ulist.Users(0)


            Ulist.Users(0).AddItems = True
            Ulist.Users(0).AutoLogIn = False
            Ulist.Users(0).EditACL = True
            Ulist.Users(0).LoadList = True
            Ulist.Users(0).Name = "Admin"
            ' The six Crypt values are set before Encrypt is called, and the stored PWD depends on
            ' them, so changing any of them changes what is written for the same initial password.
            Encrypt.MValue = 5
            Encrypt.QValue = 4
            Encrypt.AValue = 1
            Encrypt.BValue = 86
            Encrypt.CValue = 15
            Encrypt.DValue = 2
            Ulist.Users(0).PWD = Encrypt.Encrypt("Admin")
            Ulist.Users(0).RemoveItems = True
            Ulist.Users(0).SaveList = True
            Ulist.Users(0).SeeACL = True
            Ulist.Users(0).LoadUser = True
            Ulist.Users(0).SaveUser = True
            Ulist.Users(0).ChangeOther = False
            Ulist.Users(0).ChangeSettings = True
            Ulist.Users(0).ChangeWinUser = True
            Ulist.Users(0).Level = 0
            Ulist.Users(0).PrintACL = True
            Ulist.Users(0).PrintList = True
            Ulist.Users(0).RAS = False
            Ulist.Users(0).SeeWinUsers = True
            Ulist.Users(0).SidManager = True

            ' User holds only strings, booleans and a Decimal, so this assignment copies every
            ' field of the first user into LastUser.
            Ulist.LastUser = Ulist.Users(0)

            ' FilePut in Binary mode writes the structure's fields in declaration order, so the
            ' file layout follows the structures at the end of the form. File number 1 is reused
            ' for all three data files, so each FileClose must run before the next FileOpen(1).
            FileOpen(1, PPath + "\Users.FFA", OpenMode.Binary)
            FilePut(1, Ulist)
            FileClose(1)
            lstoperations.Items.Add("File created: Users.FFA")
            Progress.Value += 1

            'List.FFA
            Dim List As New List

            List.FileVersion = "2.0"
            ' ReDim to -1 gives empty arrays rather than Nothing, so List.FFA is written with zero
            ' files and zero folders.
            ReDim List.Files(-1)
            ReDim List.Folders(-1)

            FileOpen(1, PPath + "\List.FFA", OpenMode.Binary)
            FilePut(1, List)
            FileClose(1)
            lstoperations.Items.Add("File created: List.FFA")
            Progress.Value += 1

            'BIG.FFA
            Dim BuiltIns As New BuiltInGroups

            ' BIG.FFA records one flag per group, all False, and carries its own FileVersion "1.0"
            ' while the other two files use "2.0".
            BuiltIns.FileVersion = "1.0"
            BuiltIns.AccountOperators = False
            BuiltIns.Administrators = False
            BuiltIns.Anonymous = False
            BuiltIns.AuthenticatedUsers = False
            BuiltIns.BackupOperators = False
            BuiltIns.Batch = False
            BuiltIns.Dialup = False
            BuiltIns.IncomingForestTrustBuilders = False
            BuiltIns.Guests = False
            BuiltIns.Network = False
            BuiltIns.NetworkConfigurationOperators = False
            BuiltIns.PerformanceLogonUsers = False
            BuiltIns.PerformanceMonitorUsers = False
            BuiltIns.PowerUsers = False
            BuiltIns.PrintOperators = False
            BuiltIns.PW2KCA = False
            BuiltIns.RemoteDesktopUsers = False
            BuiltIns.Replicators = False
            BuiltIns.Service = False
            BuiltIns.SeverOperators = False
            BuiltIns.TerminalLicenseService = False
            BuiltIns.Users = False
            BuiltIns.WindowsAuthorizationAccessGroup = False

            FileOpen(1, PPath + "\BIG.FFA", OpenMode.Binary)
            FilePut(1, BuiltIns)
            FileClose(1)
            lstoperations.Items.Add("File created: BIG.FFA")
            Progress.Value += 1
            'Create shortcuts
            If AllProg = True Then
                ' Creates the AllProgPath chain through CreatePath, which advances TPath by
                ' reference. The loop stops at the first IOException, but the shortcut is still
                ' attempted. The target uses Path rather than PPath, which hold the same value
                ' here, and ",0" selects the first icon in the executable.
                Folders = AllProgPath.Split("\")
                Dim TPath As String = ""

                TPath = Folders(0)

                For I = 1 To Folders.GetUpperBound(0)
                    If CreatePath(TPath, Folders, I) = True Then
                        Exit For
                    End If
                Next

                AllShortcut = Shell.CreateShortcut(AllProgPath + "\Files & Folders Access.lnk")
                AllShortcut.TargetPath = Path + "\FilesAndFolders Access.exe"
                AllShortcut.WindowStyle = 0
                AllShortcut.Arguments = ""
                AllShortcut.Description = "Use this program to change the Access Contol List (ACL) of files and folders."
                AllShortcut.IconLocation = AllShortcut.TargetPath & ",0"
                AllShortcut.Save()
                lstoperations.Items.Add("Link created: All Programs")
            End If
            ' Progress advances even when no shortcut was made, keeping the route at its fixed
            ' count of 16.
            Progress.Value += 1
            If Desktop = True Then
                ' The desktop shortcut uses the same target, description and icon settings as the
                ' menu shortcut.
                AllShortcut = Shell.CreateShortcut(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Files & Folders Access.lnk")
                AllShortcut.TargetPath = Path + "\FilesAndFolders Access.exe"
                AllShortcut.WindowStyle = 0
                AllShortcut.Arguments = ""
                AllShortcut.Description = "Use this program to change the Access Contol List (ACL) of files and folders."
                AllShortcut.IconLocation = AllShortcut.TargetPath & ",0"
                AllShortcut.Save()
                lstoperations.Items.Add("Link created: Desktop")
            End If
            Progress.Value += 1
        Else
            'Check if application is installed
            lstoperations.Items.Add("Uninstalling ...")
            ' The "Uninstalling ..." line is added before the installed check, so it stays in the
            ' list even when that check stops the route.
            Progress.Maximum = 16

            ' Without the settings key there is no stored folder to read, so the route stops
            ' before touching any file.
            If AppInstalled() = False Then
                MsgBox(Languages.Installer.Install.AppNotInstalled(Lang), vbOKOnly + vbCritical)
                'End the Install
                Exit Sub
            End If

            Dim Reg As RegistryKey
            Reg = Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", False)
            ' FFAPath, written by the install route, tells where the files live; GetValue returns
            ' an Object that is converted to String on assignment.
            PPath = Reg.GetValue("FFAPath")

            'Files and Path Deletion
            My.Computer.FileSystem.DeleteFile(PPath + "\FilesAndFolders Access.exe", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: FilesAndFolders Access.exe")
            Progress.Value += 1

            My.Computer.FileSystem.DeleteFile(PPath + "\FileTools.exe")
            lstoperations.Items.Add("File deleted: FileTools.exe")

            If My.Computer.FileSystem.FileExists(PPath + "\Psexec.exe") Then
                My.Computer.FileSystem.DeleteFile(PPath + "\Psexec.exe", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                lstoperations.Items.Add("File deleted: Psexec.exe")
            End If

            My.Computer.FileSystem.DeleteFile(PPath + "\MsgError.dll", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: MsgError.dll")
            Progress.Value += 1

            My.Computer.FileSystem.DeleteFile(PPath + "\Languages.dll", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: Languages.dll")
            Progress.Value += 1

            'Delete SID
            My.Computer.FileSystem.DeleteFile(PPath + "\BIG.FFA", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: BIG.FFA")
            Progress.Value += 1

            'Delete UserFile
            My.Computer.FileSystem.DeleteFile(PPath + "\Users.FFA", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: Users.FFA")
            Progress.Value += 1

            'Delete ListFile
            My.Computer.FileSystem.DeleteFile(PPath + "\List.FFA", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
            lstoperations.Items.Add("File Deleted: List.FFA")
            Progress.Value += 1

            'Delete Help Files
            My.Computer.FileSystem.DeleteDirectory(PPath + "\Help", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently, FileIO.UICancelOption.DoNothing)

            'Path
            Dim Parts() As String = {}

            ' Turns PPath into cumulative prefixes: "D:\Apps\X" gives Parts {"D:","Apps","X"} and
            ' Folders {"D:","D:\Apps","D:\Apps\X"}. DeletePath then removes from the deepest level
            ' upward and stops at the first folder that is not empty, so parents holding other
            ' content are kept.
            Parts = PPath.Split("\")

            ReDim Folders(Parts.GetUpperBound(0))

            Folders(0) = Parts(0)

            For I = 1 To Parts.GetUpperBound(0)
                Folders(I) = Folders(I - 1) & "\" & Parts(I)
            Next
            For I = 0 To Folders.GetUpperBound(0)
                If DeletePath(Folders, I) = True Then
                    Exit For
                End If
            Next

            lstoperations.Items.Add("Parth deleted")
            Progress.Value += 1

            ' The install route never writes this value name, and DeleteValue with one argument
            ' raises an error when the value is absent, so what follows depends on the choice in
            ' the error handler.
            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("b7b84269-d02b-4f81-91e2-15600fd43238")
            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("LogPath")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("SaveLog")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("ChangeUser")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("FFAPath")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("Language")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).DeleteValue("LogInView")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            ' DeleteSubKeyTree removes the key together with anything left under it, after which
            ' AppInstalled returns False. The parent key above it stays.
            Registry.CurrentUser.DeleteSubKeyTree("Software\TelriVio\Files&Folders Access")
            lstoperations.Items.Add("Registry key deleted")
            Progress.Value += 1

            'Shortcuts
            If My.Computer.FileSystem.FileExists(AllProgPath + "\Files & Folders Access.lnk") Then
                ' Only an existing link is deleted. The AllProgPath chain is then removed
                ' deepest-first, the same way as the program folder, stopping at the first
                ' non-empty folder.
                My.Computer.FileSystem.DeleteFile(AllProgPath + "\Files & Folders Access.lnk", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)

                Parts = AllProgPath.Split("\")

                ReDim Folders(Parts.GetUpperBound(0))

                Folders(0) = Parts(0)

                For I = 1 To Parts.GetUpperBound(0)
                    Folders(I) = Folders(I - 1) & "\" & Parts(I)
                Next
                For I = 0 To Folders.GetUpperBound(0)
                    If DeletePath(Folders, I) = True Then
                        Exit For
                    End If
                Next

                lstoperations.Items.Add("Link deleted: All Programs")
            End If
            Progress.Value += 1

            ' The desktop link is removed only if present, and Progress advances either way.
            If My.Computer.FileSystem.FileExists(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Files & Folders Access.lnk") Then
                My.Computer.FileSystem.DeleteFile(My.Computer.FileSystem.SpecialDirectories.Desktop & "\Files & Folders Access.lnk", Microsoft.VisualBasic.FileIO.UIOption.OnlyErrorDialogs, Microsoft.VisualBasic.FileIO.RecycleOption.DeletePermanently)
                lstoperations.Items.Add("Link deleted: Desktop")
            End If
            Progress.Value += 1
        End If

        ' Reached only after the chosen route ran through, including any steps the handler skipped
        ' with Nxt; the early returns after the installed checks never get here.
        cmdnext.Enabled = True

        Exit Sub
err_Renamed:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Exi
                End
            Case MsgError.Resume.Same
                ' Unlike the other handlers on this form, Same here retries the failed statement
                ' with Resume; for example, a copy or delete blocked by a locked file can be tried
                ' again.
                Resume
            Case MsgError.Resume.Nxt
                Resume Next
        End Select
    End Sub

#Region "Structures"
    ''' <summary>
    ''' These structures are written with FilePut, so their field order and types define the binary
    ''' content of Users.FFA, List.FFA and BIG.FFA. Reordering fields or changing their types
    ''' changes what is written.
    ''' </summary>
    Public Structure UsersList
        Dim FileVersion As String
        Dim Users() As User
        Dim LastUser As User
    End Structure

    ''' <summary>
    ''' One account: its name, encrypted PWD, permission flags and a Decimal Level. It is also
    ''' embedded whole as LastUser and as Adder in File and Folder.
    ''' </summary>
    Public Structure User
        Dim Name As String
        Dim PWD As String
        Dim LoadList As Boolean
        Dim SaveList As Boolean
        Dim AddItems As Boolean
        Dim RemoveItems As Boolean
        Dim SeeACL As Boolean
        Dim EditACL As Boolean
        Dim AutoLogIn As Boolean
        Dim LoadUser As Boolean
        Dim SaveUser As Boolean
        Dim ChangeOther As Boolean
        Dim RAS As Boolean
        Dim SeeWinUsers As Boolean
        Dim ChangeWinUser As Boolean
        Dim SidManager As Boolean
        Dim PrintList As Boolean
        Dim PrintACL As Boolean
        Dim ChangeSettings As Boolean
        Dim Level As Decimal
    End Structure

    ''' <summary>
    ''' The install route writes both arrays empty.
    ''' </summary>
    Public Structure List
        Dim FileVersion As String
        Dim Files() As File
        Dim Folders() As Folder
    End Structure

    ''' <summary>
    ''' File and Folder share the same layout, each holding a name, a path and a complete User
    ''' record in Adder.
    ''' </summary>
    Public Structure File
        Dim Name As String
        Dim Path As String
        Dim Adder As User
    End Structure

    Public Structure Folder
        Dim Name As String
        Dim Path As String
        Dim Adder As User
    End Structure

    ''' <summary>
    ''' One Boolean per group name plus FileVersion; the install route writes every flag False.
    ''' </summary>
    Public Structure BuiltInGroups
        Dim FileVersion As String
        Dim Dialup As Boolean
        Dim Network As Boolean
        Dim Batch As Boolean
        Dim Service As Boolean
        Dim Anonymous As Boolean
        Dim AuthenticatedUsers As Boolean
        Dim Administrators As Boolean
        Dim Users As Boolean
        Dim PowerUsers As Boolean
        Dim AccountOperators As Boolean
        Dim SeverOperators As Boolean
        Dim PrintOperators As Boolean
        Dim BackupOperators As Boolean
        Dim Replicators As Boolean
        Dim PW2KCA As Boolean
        Dim RemoteDesktopUsers As Boolean
        Dim NetworkConfigurationOperators As Boolean
        Dim IncomingForestTrustBuilders As Boolean
        Dim PerformanceMonitorUsers As Boolean
        Dim PerformanceLogonUsers As Boolean
        Dim WindowsAuthorizationAccessGroup As Boolean
        Dim TerminalLicenseService As Boolean
        Dim Guests As Boolean
    End Structure

#End Region

End Class

' Persists the item list, finds the program that opens a file type, keeps the in-memory log, and
' handles form start-up and the add, reload and remove menu items. frmmain_Load sets up the
' rights-free NotLogged user, reads Users.FFA, decrypts every password with an index-dependent key
' and then calls LoadList. Each add or remove handler checks a permission on LoggedUser, edits
' lstlist and then calls SaveList, which rebuilds SaveFile from the rows and writes it to List.FFA
' over channel 1. AddLog grows the shared Log array, and DoSaveLog appends it to LogPath when
' SaveLog is on.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Languages.FilesAndFoldersAccess
Imports Languages.FilesAndFoldersAccess.Main

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    'UserID for ACL

    'Sicurity data for the framework

    'When the prog starts, this varible is set equal to the prog path

    'To save the list of items.

    'To save user list

    'Data Containers for the users

    'Allow know if the current user is logged

    'Allow to know the selected language

    'If the user doesn't has the right to access to disk 
    'this allow to load the file and show the user that can switch the user

    'Variable to know if the user is logged with autologin

    'If set to true after a file is added to the list you can add more files/folders 
    'without reload every time the list

    'Allow to track the session

    'Allow to choose if save the log to file

    'Variable for the log path

    Public Sub SaveList()
        ' Rebuilds SaveFile from the list view rows and writes it to List.FFA, after checking the
        ' SaveList right.
        On Error GoTo err
        AddLog(MsgLog.Main.TrySavelist(LangID))

        Dim i As Integer
        Dim y As Object

        If Logged = False Then LogIn()

        If LoggedUser.SaveList = False Then
            MsgBox(Messages.List.CantSave(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The counters start at -1 so that after counting they hold upper bounds. For example, 3
        ' file rows give 2, which ReDim turns into 3 slots, and no rows give -1, an empty array.
        Dim Files As Integer = -1
        Dim Folders As Integer = -1
        For i = 0 To lstlist.Items.Count - 1
            ' File rows are matched by the literal text "File" that AddFile writes, and folder
            ' rows by the localized folder label. Rows that match neither are left out of both
            ' arrays.
            If lstlist.Items(i).SubItems.Item(2).Text = "File" Then Files += 1 Else If lstlist.Items(i).SubItems.Item(2).Text = Messages.List.Folder(LangID) Then Folders += 1
        Next

        ReDim SaveFile.Files(Files)
        ReDim SaveFile.Folders(Folders)
        ' The counters are reused as write positions.
        Files = 0
        Folders = 0

        For y = 0 To lstlist.Items.Count - 1
            If lstlist.Items(y).SubItems.Item(2).Text = "File" Then
                SaveFile.Files(Files).Name = lstlist.Items.Item(y).Text
                SaveFile.Files(Files).Path = lstlist.Items.Item(y).SubItems.Item(1).Text
                ' The adder is looked up by the name in column 4, and a name that is not in
                ' UsersFile stores NotLogged.
                SaveFile.Files(Files).Adder = UserBYName(lstlist.Items.Item(y).SubItems.Item(4).Text)

                Files += 1
            Else
                If lstlist.Items(y).SubItems.Item(2).Text = Messages.List.Folder(LangID) Then
                    SaveFile.Folders(Folders).Name = lstlist.Items.Item(y).Text
                    SaveFile.Folders(Folders).Path = lstlist.Items.Item(y).SubItems.Item(1).Text
                    SaveFile.Folders(Folders).Adder = UserBYName(lstlist.Items.Item(y).SubItems.Item(4).Text)

                    Folders += 1
                End If
            End If
        Next

        ' This binary write is the counterpart of the FileGet in LoadList, so the List structure
        ' layout must stay the same on both sides.
        FileOpen(1, ProgPath & "\List.FFA", OpenMode.Binary)
        FilePut(1, SaveFile)
        FileClose(1)

        AddLog(MsgLog.Main.ListSaved(LangID))

        Exit Sub
err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        FileClose(1)
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            ' A Same answer leaves the sub without saving.
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub

    Public Sub SaveSizes()
    End Sub

    ''' <summary>
    ''' Finds the executable registered to open a file extension such as ".txt" through
    ''' HKEY_CLASSES_ROOT, or returns "" when any key in the chain is missing.
    ''' </summary>
    Public Function FindAssociatedProgram(ByVal Exstension As String) As String
        On Error GoTo err
Start:
        Dim Classe As String = ""
        Dim RegKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Exstension)

        If IsNothing(RegKey) = True Then Return ""

        ' The extension key's default value is a class name, and that class's shell\open\command
        ' key holds the command line.
        Classe = CStr(RegKey.GetValue(""))

        RegKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(Classe)

        If IsNothing(RegKey) = True Then Return ""

        RegKey = RegKey.OpenSubKey("shell\open\command")

        If IsNothing(RegKey) = True Then Return ""

        Dim OpenCommand As String = CStr(RegKey.GetValue("", ""))
        ' A quoted command yields the text inside the first pair of quotes, so "C:\App\app.exe"
        ' "%1" gives C:\App\app.exe. Otherwise the text before the first space is returned.
        If OpenCommand.StartsWith("""") Then Return Split(OpenCommand, """")(1)
        Return Split(OpenCommand, " ")(0)
        Exit Function

err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' Resume Start retries the whole lookup from the beginning.
                Resume Start
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
        Return ""
    End Function

    ''' <summary>
    ''' Appends a timestamped line to Log and refreshes the log window when it is open. Log must
    ''' already be an array, not Nothing.
    ''' </summary>
    Public Sub AddLog(ByVal Description As String)
        'Add a line to log
        ReDim Preserve Log(Log.GetUpperBound(0) + 1)
        ' The date and time parts are not zero-padded, so five past nine shows as 9:5.
        Log(Log.GetUpperBound(0)) = Now.Day & "/" & Now.Month & "/" & Now.Year & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & " - " & Description
        If frmlog.Shown Then frmlog.Update()
    End Sub

    ''' <summary>
    ''' Appends the whole Log array to LogPath over channel 1 when saving is on. Each call writes
    ''' every entry again, so two calls write the same lines twice.
    ''' </summary>
    Public Sub DoSaveLog()
        If SaveLog = True Then
            'Save the log to hard disk
            FileOpen(1, LogPath, OpenMode.Append)
            Dim i As Integer
            For i = 0 To Log.GetUpperBound(0)
                FileSystem.Print(1, Log(i) & vbCrLf)
            Next
            FileClose(1)
        End If
    End Sub

#Region "Prog/Menu"
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        'Exit
        AddLog(MsgLog.Main.Terminated(LangID))
        ' End stops the program at once, so the log is written first.
        DoSaveLog()
        End
    End Sub

    Private Sub frmmain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DoSaveLog()
    End Sub

#End Region

#Region "Form Load"
    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo err
        AddLog("Loading language data")
        Languages.FilesAndFoldersAccess.Main.frmMain.InterfaceTexts(Me, LangID)

        Document.DefaultPageSettings.Landscape = True
        ACLList.DefaultPageSettings.Landscape = True

        AddLog(MsgLog.Main.RunningAs(LangID) & My.User.Name)
        ' The form is shown before loading, so that dialogs raised by the user and list loading
        ' appear over it.
        Show()

        ' NotLogged has no rights. LoggedUser holds it until a login, and UserBYName returns it
        ' for unknown names.
        NotLogged.Name = ""
        NotLogged.PWD = ""
        NotLogged.AddItems = False
        NotLogged.AutoLogIn = False
        NotLogged.EditACL = False
        NotLogged.LoadList = False
        NotLogged.RemoveItems = False
        NotLogged.SaveList = False
        NotLogged.SeeACL = False
        NotLogged.LoadUser = False
        NotLogged.SaveUser = False
        NotLogged.ChangeOther = False
        NotLogged.RAS = False
        NotLogged.SeeWinUsers = False
        NotLogged.ChangeWinUser = False
        NotLogged.SidManager = False
        NotLogged.PrintList = False
        NotLogged.PrintACL = False
        NotLogged.ChangeSettings = False
        NotLogged.Level = 0

        LoggedUser = NotLogged

        FileOpen(1, ProgPath & "\Users.FFA", OpenMode.Binary)
        FileGet(1, UsersFile)
        FileClose(1)

        ' A users file of another version ends the program.
        If UsersFile.FileVersion <> UsersFileVer Then
            MsgBox(Messages.DialogBoxes.FileNotValid(LangID))
            End
        End If

        Dim Decode As Crypt = New Crypt
        Dim i As Object

        ' The first five key values are fixed, and only DValue changes from user to user.
        Decode.MValue = 5
        Decode.QValue = 4
        Decode.AValue = 1
        Decode.BValue = 86
        Decode.CValue = 15

        For i = 0 To UsersFile.Users.GetUpperBound(0)
            ' DValue is the user's index plus 2, so user 0 uses 2 and user 3 uses 5. Moving a user
            ' to another position in the array changes the key its password is decrypted with.
            ' ImportList repeats this same decoding.
            Decode.DValue = i + 2
            UsersFile.Users(i).PWD = Decode.Decrypt(UsersFile.Users(i).PWD)
        Next

        AddLog(MsgLog.Main.Initialized(LangID))
        LoadList()

        If DoChangeUser Then
            frmwinusers.ShowDialog()
        End If

        Exit Sub

err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        FileClose(1)
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region

#Region "List"

    Private Sub ReloadListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReloadListToolStripMenuItem.Click
        LoadList()
    End Sub
#End Region

#Region "Add"


    ''' <summary>
    ''' Adds a file chosen in a dialog as a new row and saves the list at once.
    ''' </summary>
    Private Sub AddFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFileToolStripMenuItem.Click
        On Error GoTo err
        AddLog(MsgLog.Main.TryFileAdded(LangID))
        If Logged = False Then LogIn()

        If LoggedUser.AddItems = False Then
            MsgBox(Messages.List.CantAddFiles(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' AddedTmpList is set by the temporary-list merge and cleared by LoadList. This reload
        ' therefore replaces merged rows with the saved list before the new item is added and
        ' saved.
        If AddedTmpList Then LoadList()

        'If only a file was added and the user wants to add another object the list is not reloaded

        dlgfile.Title = Messages.DialogBoxes.SelectFile(LangID)
        dlgfile.Filter = "All File|*.*"
        dlgfile.CheckFileExists = True
        dlgfile.CheckPathExists = True
        dlgfile.AddExtension = True

        If dlgfile.ShowDialog = DialogResult.Cancel Then Exit Sub

        lstlist.Items.Add(My.Computer.FileSystem.GetFileInfo(dlgfile.FileName).Name)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(dlgfile.FileName)
        ' Column 2 gets the literal "File", the text SaveList looks for, and the rule count and
        ' adder name fill columns 3 and 4.
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add("File")

        FileAcc = My.Computer.FileSystem.GetFileInfo(dlgfile.FileName).GetAccessControl
        Rules = FileAcc.GetAccessRules(True, True, UserID.GetType)

        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)

        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(LoggedUser.Name)

        AddLog(MsgLog.Main.FileAdded(LangID))
        SaveList()

        Exit Sub
err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Adds a chosen folder the same way. Its column 2 holds the localized folder label that
    ''' SaveList matches.
    ''' </summary>
    Private Sub AddFolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddFolderToolStripMenuItem.Click
        On Error GoTo err
        AddLog(MsgLog.Main.TryFolderAdded(LangID))
        If Logged = False Then LogIn()

        If LoggedUser.AddItems = False Then
            MsgBox(Messages.List.CantAddFolders(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If

        If AddedTmpList Then LoadList()

        dlgfolder.Description = Messages.DialogBoxes.SelectFolder(LangID)
        dlgfolder.ShowNewFolderButton = True

        If dlgfolder.ShowDialog = DialogResult.Cancel Then Exit Sub

        lstlist.Items.Add(My.Computer.FileSystem.GetDirectoryInfo(dlgfolder.SelectedPath).Name)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(dlgfolder.SelectedPath)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Messages.List.Folder(LangID))

        FolderAcc = My.Computer.FileSystem.GetDirectoryInfo(dlgfolder.SelectedPath).GetAccessControl
        Rules = FolderAcc.GetAccessRules(True, True, UserID.GetType)

        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(LoggedUser.Name)

        AddLog(MsgLog.Main.FolderAdded(LangID))
        SaveList()

        Exit Sub
err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub

#End Region

#Region "Remove"
    ''' <summary>
    ''' Removes the first selected row after checking the RemoveItems right and ownership, then
    ''' saves the list.
    ''' </summary>
    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        On Error GoTo err
        If lstlist.SelectedItems.Count = 0 Then
            MsgBox(Messages.DialogBoxes.NoItemSelected(LangID))
            Exit Sub
        End If

        AddLog(MsgLog.Main.TryToRemove(LangID))
        If Logged = False Then LogIn()

        If LoggedUser.RemoveItems = False Then
            MsgBox(Messages.List.CantRemove(LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        ' Only the user named in column 4 may remove the item, unless ChangeOther is set.
        If lstlist.SelectedItems(0).SubItems(4).Text <> LoggedUser.Name And LoggedUser.ChangeOther = False Then
            MsgBox(ACLEditor.Messages.List.CantChange(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If

        Dim itemname As Object = lstlist.SelectedItems(0).Text

        lstlist.SelectedItems(0).Remove()
        AddLog(MsgLog.Main.Remove(LangID) & itemname)
        SaveList()

        Exit Sub
err:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region
End Class

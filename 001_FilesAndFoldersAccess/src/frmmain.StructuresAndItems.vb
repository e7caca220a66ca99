' Declares the records that are written whole to the list, users and backup files, and handles the
' main form's menus, keys and mouse actions on the file and folder list. Each row of lstlist has
' five columns: name, path, the File or Folder text, the access rule count or the NotFound text,
' and the adder's name. Most handlers compare these columns with localized messages picked by
' LangID. Actions that need a right call LogIn when no one is logged in, then test a flag on
' LoggedUser. Most handlers log the attempt and the result with AddLog and send runtime errors to
' MsgError, which decides whether to resume, return or end the program.
Imports Languages.FilesAndFoldersAccess
Imports System.Security.AccessControl
Imports System.Security.Principal
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

#Region "Structures"
    ''' <summary>
    ''' Kept as the Main field of Sizes, next to the ACLSizes group, with one integer for each name.
    ''' </summary>
    Public Structure MainSizes
        Dim NameW As Integer
        Dim PathW As Integer
        Dim TypeW As Integer
        Dim ACLW As Integer
        Dim AdderW As Integer
    End Structure
    Public Structure ACLSizes
        Dim EventW As Integer
        Dim AccessW As Integer
        Dim IDW As Integer
        Dim UserW As Integer
    End Structure
    ''' <summary>
    ''' One list entry; when the list is rebuilt, Name fills column 0, Path fills column 1 and
    ''' Adder.Name fills column 4.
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
    ''' An account with its rights flags; in this file LoadList gates adding a temp list, SaveList
    ''' gates saving a temp list, export and import, LoadUser gates export and SaveUser gates
    ''' import.
    ''' </summary>
    Structure User
        Dim Name As String
        Dim PWD As String
        Dim LoadList, SaveList, AddItems, RemoveItems, SeeACL, EditACL, AutoLogIn, LoadUser, SaveUser, ChangeOther, RAS, SeeWinUsers, ChangeWinUser, SidManager, PrintList, PrintACL, ChangeSettings As Boolean
        Dim Level As Decimal
    End Structure
    ''' <summary>
    ''' FileVersion is checked against ListFileVer on import; the merge reads GetUpperBound on both
    ''' arrays, so each array must be allocated.
    ''' </summary>
    Public Structure List
        Dim FileVersion As String
        Dim Files() As File
        Dim Folders() As Folder
    End Structure
    ''' <summary>
    ''' FileVersion is checked against UsersFileVer on import, together with the list's version, and
    ''' either mismatch rejects the backup.
    ''' </summary>
    Public Structure UsersList
        Dim FileVersion As String
        Dim Users() As User
        Dim LastUser As User
    End Structure
    Structure Sid
        Dim PCName As String
        Dim UserName As String
        Dim BinaryForm() As Byte
    End Structure
    ''' <summary>
    ''' The whole .FFAB payload, written by one FilePut and read back by one FileGet, so the order
    ''' and types of these fields and of every nested structure define the backup layout.
    ''' </summary>
    Public Structure BackUp
        Dim BakDate As Date
        Dim List As List
        Dim Users As UsersList
    End Structure
    ''' <summary>
    ''' Window state and bounds, plus the two nested groups of sizes.
    ''' </summary>
    Structure Sizes
        Dim WinState As Integer
        Dim Top, Left, Height, Width As Integer
        Dim Main As MainSizes
        Dim ACL As ACLSizes
    End Structure
#End Region
#Region "Varibles"
#End Region
#Region "Menu"
#Region "Item"
    ''' <summary>
    ''' Opens the selected row's path from column 1: an .exe file starts directly, another file
    ''' starts through the program FindAssociatedProgram returns, and a folder opens in
    ''' explorer.exe.
    ''' </summary>
    Private Sub OpenItemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenItemToolStripMenuItem.Click
        On Error GoTo Err
        AddLog(MsgLog.Main.TryOpenItem(LangID))

        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        ' Column 3 holds the NotFound text instead of a rule count when the path was missing at
        ' load time, so the test only works if LangID has not changed since the rows were built.
        If lstlist.SelectedItems.Item(0).SubItems(3).Text = Main.Messages.List.NotFound(LangID) Then MsgBox(Main.Messages.List.NFMsg(LangID)) : Exit Sub
        If lstlist.SelectedItems.Item(0).SubItems(2).Text = Main.Messages.List.File(LangID) Then
            Dim ext, AssociatedProgram As String
            ' Extension keeps the leading dot, so "C:\a\Run.EXE" gives ".EXE", and ToLower makes
            ' it match ".exe".
            ext = My.Computer.FileSystem.GetFileInfo(lstlist.SelectedItems.Item(0).SubItems(1).Text).Extension
            If ext.ToLower = ".exe" Then
                Shell(lstlist.SelectedItems.Item(0).SubItems(1).Text, AppWinStyle.NormalFocus)
            Else
                AssociatedProgram = FindAssociatedProgram(ext)
                Shell(AssociatedProgram & " " & Chr(34) & lstlist.SelectedItems.Item(0).SubItems(1).Text & Chr(34), AppWinStyle.NormalFocus)
            End If
        Else
            Shell(Environ("WinDir") & "\explorer.exe " & lstlist.SelectedItems.Item(0).SubItems(1).Text, AppWinStyle.NormalFocus)
        End If
        AddLog(MsgLog.Main.ItemOpened(LangID))
        Exit Sub
' On error the handler logs and asks MsgError. Nxt resumes after the failing line, Exi saves the
' log and ends the process, and Same falls through to End Sub.
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Replaces the path in column 1 of the selected row with one picked in a file or folder
    ''' dialog, chosen by the type in column 2. A row whose path still exists asks for confirmation
    ''' first.
    ''' </summary>
    Private Sub ChangePathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePathToolStripMenuItem.Click
        On Error GoTo Err
        AddLog(MsgLog.Main.TryChangePath(LangID))

        If lstlist.SelectedItems.Count = 0 Then MsgBox(Main.Messages.DialogBoxes.NoItemSelected(LangID)) : Exit Sub
        If lstlist.SelectedItems.Item(0).SubItems(3).Text = Main.Messages.List.NotFound(LangID) Then
            If lstlist.SelectedItems.Item(0).SubItems(2).Text = Main.Messages.List.File(LangID) Then
                dlgfile.Title = Main.Messages.DialogBoxes.SelectFile(LangID)
                dlgfile.Filter = "All File|*.*"
                dlgfile.CheckFileExists = True
                dlgfile.CheckPathExists = True
                dlgfile.AddExtension = True
                ' Cancelling leaves the row as it was and skips the save and reload.
                If dlgfile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                lstlist.SelectedItems.Item(0).SubItems(1).Text = dlgfile.FileName
            Else
                dlgfolder.Description = Main.Messages.DialogBoxes.SelectFolder(LangID)
                dlgfolder.ShowNewFolderButton = True
                If dlgfolder.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                lstlist.SelectedItems.Item(0).SubItems(1).Text = dlgfolder.SelectedPath
            End If
        Else
            ' Only rows whose path was found reach this question, so a missing item goes straight
            ' to the dialog.
            If MsgBox(Main.Messages.DialogBoxes.DoChangePath(LangID), MsgBoxStyle.Question + MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
            If lstlist.SelectedItems.Item(0).SubItems(2).Text = Main.Messages.List.File(LangID) Then
                dlgfile.Title = Main.Messages.DialogBoxes.SelectFile(LangID)
                dlgfile.Filter = "All File|*.*"
                dlgfile.CheckFileExists = True
                dlgfile.CheckPathExists = True
                dlgfile.AddExtension = True
                If dlgfile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                lstlist.SelectedItems.Item(0).SubItems(1).Text = dlgfile.FileName
            Else
                dlgfolder.Description = Main.Messages.DialogBoxes.SelectFolder(LangID)
                dlgfolder.ShowNewFolderButton = True
                If dlgfolder.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                lstlist.SelectedItems.Item(0).SubItems(1).Text = dlgfolder.SelectedPath
            End If
        End If
        ' The list is saved from the rows and then reloaded, so the rule count and the NotFound
        ' state are recomputed for the new path.
        SaveList()
        ReloadListToolStripMenuItem_Click(sender, e)
        AddLog(MsgLog.Main.PathChanged(LangID))
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region
#Region "User"
    ''' <summary>
    ''' frmUserInfo is shown modally, so the second log entry is written only after it closes.
    ''' </summary>
    Private Sub LogInInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogInInformationToolStripMenuItem.Click
        AddLog(MsgLog.Main.TryUserinfo(LangID))

        frmUserInfo.ShowDialog()

        AddLog(MsgLog.Main.Userinfo(LangID))
    End Sub
#End Region
#Region "Log"
    ''' <summary>
    ''' The log window is shown owned by this form and then placed in the bottom-right corner of the
    ''' working area; with a working area 1040 high and a log 300 high, Top becomes 740.
    ''' </summary>
    Private Sub ViewLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ViewLogToolStripMenuItem.Click
        frmlog.Show(Me)
        frmlog.Top = My.Computer.Screen.WorkingArea.Height - frmlog.Height
        frmlog.Left = My.Computer.Screen.WorkingArea.Width - frmlog.Width
    End Sub
    ''' <summary>
    ''' Toggles saving the log to a file. Turning it off clears LogPath. Turning it on asks for a
    ''' .log path, and a cancel unchecks the menu item so it matches SaveLog, which stays False.
    ''' </summary>
    Private Sub SaveLogToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLogToolStripMenuItem.Click
        Select Case SaveLog
            Case True
                SaveLog = False
                LogPath = ""
            Case False
                Save.Title = Main.Messages.DialogBoxes.SetLogPath(LangID)
                Save.Filter = "Log files(*.log)|*.log"
                Save.FilterIndex = 0
                If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then SaveLogToolStripMenuItem.Checked = False : Exit Sub
                LogPath = Save.FileName
                SaveLog = True
        End Select
    End Sub
#End Region
#Region "Path"
    ''' <summary>
    ''' Opens the folder that contains the selected item. Column 1 is split on "\" and every part
    ''' but the last is rejoined.
    ''' </summary>
    Private Sub OpenItemPathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenItemPathToolStripMenuItem.Click
        On Error GoTo Err
        AddLog(MsgLog.Main.TryOpenItem(LangID))

        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        If lstlist.SelectedItems.Item(0).SubItems(3).Text = Main.Messages.List.NotFound(LangID) Then MsgBox(Main.Messages.List.NFMsg(LangID)) : Exit Sub
        Dim ParentPath As String = "", j As Integer
        ' Example: "C:\Data\a.txt" splits into C:, Data and a.txt; the loop runs only for j = 1
        ' and gives "C:\Data". For "C:\a.txt" the loop runs from 1 to 0 and never executes, which
        ' leaves "C:".
        Dim Parts() As String = Split(lstlist.SelectedItems.Item(0).SubItems(1).Text, "\")
        ParentPath = Parts(0)
        For j = 1 To Parts.GetUpperBound(0) - 1
            ParentPath = ParentPath & "\" & Parts(j)
        Next
        Shell(Environ("WinDir") & "\explorer.exe " & ParentPath, AppWinStyle.NormalFocus)

        AddLog(MsgLog.Main.ItemOpened(LangID))
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region
#End Region
#Region "Click"
    Private Sub lstlist_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstlist.KeyUp
        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        ' Enter opens the access editor for the selection, and Delete removes it. Neither
        ' does anything when nothing is selected.
        Select Case e.KeyValue
            Case Keys.Enter
                ChangeAccessToolStripMenuItem_Click(sender, e)
            Case Keys.Delete
                RemoveToolStripMenuItem_Click(sender, e)
        End Select
    End Sub
    Private Sub lstlist_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstlist.DoubleClick
        ' A double-click on a row does what Enter does: Change access on the selected row.
        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        ChangeAccessToolStripMenuItem_Click(sender, e)
    End Sub
#End Region
#Region "TempList"
    ''' <summary>
    ''' Merges the saved List.FFA with a chosen .FFA file into SaveFile and rebuilds every row of
    ''' lstlist from the merged arrays. Neither file is written here.
    ''' </summary>
    Private Sub AddATempListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddATempListToolStripMenuItem.Click
        On Error GoTo Err

        ' Set before the login and rights checks, so the flag is already True when the user
        ' cancels or is refused.
        AddedTmpList = True
        Dim i As Integer
        Dim SavedList, AddedList As New List
        i = 0
        AddLog(MsgLog.Main.TryAddTempList(LangID))
        If Logged = False Then LogIn()
        If LoggedUser.LoadList = False Then MsgBox(Main.Messages.List.CantLoad(LangID), MsgBoxStyle.Critical) : Exit Sub
        Open.Title = "Select a file"
        Open.Filter = "FilesAndFolders Access list file|*.FFA"
        Open.FilterIndex = 0
        If Open.ShowDialog = DialogResult.Cancel Then Exit Sub
        ' File numbers 1 and 2 are fixed, and the CloseFiles label closes both again on the way
        ' out.
        FileOpen(1, ProgPath & "\List.FFA", OpenMode.Binary)
        FileOpen(2, Open.FileName, OpenMode.Binary)
        FileGet(1, SavedList)
        FileGet(2, AddedList)
        FileClose(1, 2)
        ' Each new upper bound is the sum of both upper bounds plus one. With 3 saved files (bound
        ' 2) and 2 added (bound 1), the bound is 4, which gives 5 slots; the added files land at
        ' indexes 3 and 4.
        ReDim SaveFile.Files(SavedList.Files.GetUpperBound(0) + AddedList.Files.GetUpperBound(0) + 1), SaveFile.Folders(SavedList.Folders.GetUpperBound(0) + AddedList.Folders.GetUpperBound(0) + 1)
        For i = 0 To SavedList.Files.GetUpperBound(0)
            SaveFile.Files(i) = SavedList.Files(i)
        Next
        For i = 0 To AddedList.Files.GetUpperBound(0)
            SaveFile.Files(SavedList.Files.GetUpperBound(0) + 1 + i) = AddedList.Files(i)
        Next
        For i = 0 To SavedList.Folders.GetUpperBound(0)
            SaveFile.Folders(i) = SavedList.Folders(i)
        Next
        For i = 0 To AddedList.Folders.GetUpperBound(0)
            SaveFile.Folders(SavedList.Folders.GetUpperBound(0) + 1 + i) = AddedList.Folders(i)
        Next
        ' Rows are rebuilt with all files first and then all folders, in the order of the merged
        ' arrays.
        lstlist.Items.Clear()
        For i = 0 To UBound(SaveFile.Files, 1)
            lstlist.Items.Add(SaveFile.Files(i).Name)
            lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Path)
            lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Main.Messages.List.File(LangID))
            ' For a path that exists, column 3 gets the count of both explicit and inherited
            ' rules, with identities given as the type of UserID. A missing path gets red text and
            ' the NotFound message, which later blocks opening the item.
            If My.Computer.FileSystem.FileExists(SaveFile.Files(i).Path) Then
                ' FileAcc and Rules are form-level fields, overwritten for each row.
                FileAcc = My.Computer.FileSystem.GetFileInfo(SaveFile.Files(i).Path).GetAccessControl()
                Rules = FileAcc.GetAccessRules(True, True, UserID.GetType)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Adder.Name)
            Else
                lstlist.Items.Item(lstlist.Items.Count - 1).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(1).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(2).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Main.Messages.List.NotFound(LangID))
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(3).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Adder.Name)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(4).ForeColor = Color.Red
            End If
        Next
        ' Folders follow the same pattern, using DirectoryExists and the directory's access
        ' control.
        For i = 0 To UBound(SaveFile.Folders, 1)
            lstlist.Items.Add(SaveFile.Folders(i).Name)
            lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i).Path)
            lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Main.Messages.List.Folder(LangID))
            If My.Computer.FileSystem.DirectoryExists(SaveFile.Folders(i).Path) Then
                FolderAcc = My.Computer.FileSystem.GetDirectoryInfo(SaveFile.Folders(i).Path).GetAccessControl()
                Rules = FolderAcc.GetAccessRules(True, True, UserID.GetType)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i).Adder.Name)
            Else
                lstlist.Items.Item(lstlist.Items.Count - 1).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(1).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(2).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(Main.Messages.List.NotFound(LangID))
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(3).ForeColor = Color.Red
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i).Adder.Name)
                lstlist.Items.Item(lstlist.Items.Count - 1).SubItems.Item(4).ForeColor = Color.Red
            End If
        Next
        AddLog(MsgLog.Main.TempListAdded(LangID))
        ' A successful run jumps to CloseFiles. An error answered with Same also falls through the
        ' Select into CloseFiles.
        GoTo CloseFiles
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
CloseFiles:
        FileClose(1, 2)
    End Sub

    ''' <summary>
    ''' Checks the SaveList right, then leaves the saving of the temp list to frmtemplist, shown
    ''' modally.
    ''' </summary>
    Private Sub SaveATempListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveATempListToolStripMenuItem.Click
        If Logged = False Then LogIn()
        If LoggedUser.SaveList = False Then MsgBox(Main.Messages.List.CantSave(LangID), MsgBoxStyle.Critical) : Exit Sub
        frmtemplist.ShowDialog()
    End Sub
#End Region
#Region "BackUp"
    ''' <summary>
    ''' Writes a backup record that bundles the list file, the users file and the current time into
    ''' the chosen .FFAB file. It needs both the SaveList and LoadUser rights.
    ''' </summary>
    Private Sub ExportListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportListToolStripMenuItem.Click
        On Error GoTo Err
        Dim Bak As New BackUp
        AddLog(MsgLog.Main.TryExportList(LangID))
        If Logged = False Then LogIn()
        If LoggedUser.SaveList = False Then MsgBox(Main.Messages.List.CantSave(LangID), MsgBoxStyle.Critical) : Exit Sub
        If LoggedUser.LoadUser = False Then MsgBox(Main.Messages.Log.CantSeeUsers(LangID), MsgBoxStyle.Critical) : Exit Sub
        Save.Title = Main.Messages.DialogBoxes.Export(LangID)
        Save.Filter = "FilesAndFolders Access backup|*.FFAB"
        Save.FilterIndex = 0
        If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' The backup holds List.FFA and Users.FFA as they are saved, the passwords encrypted.
        FileOpen(1, ProgPath & "\List.FFA", OpenMode.Binary)
        FileGet(1, Bak.List)
        FileClose(1)
        FileOpen(1, ProgPath & "\Users.FFA", OpenMode.Binary)
        FileGet(1, Bak.Users)
        FileClose(1)
        ' BakDate is shown back to the user on import before anything is overwritten.
        Bak.BakDate = Now
        FileOpen(1, Save.FileName, OpenMode.Binary)
        FilePut(1, Bak)
        FileClose(1)
        AddLog(MsgLog.Main.ListExported(LangID))
        MsgBox(Main.Messages.DialogBoxes.Exported(LangID), MsgBoxStyle.Information)
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' File number 1 is closed here because the error may have struck while one of the
                ' three files was open.
                FileClose(1)
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Restores a .FFAB backup. It overwrites List.FFA and Users.FFA, refreshes the users in memory
    ''' and reloads the list. It needs both the SaveList and SaveUser rights.
    ''' </summary>
    Private Sub ImportListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ImportListToolStripMenuItem.Click
        On Error GoTo Err
        Dim Bak As New BackUp
        Dim i As Integer
        AddLog(MsgLog.Main.TryImportList(LangID))
        If Logged = False Then LogIn()
        If LoggedUser.SaveList = False Then MsgBox(Main.Messages.List.CantSave(LangID), MsgBoxStyle.Critical) : Exit Sub
        If LoggedUser.SaveUser = False Then MsgBox(UsersManager.Messages.Rights.CantSave(LangID), MsgBoxStyle.Critical) : Exit Sub
        Open.Title = Main.Messages.DialogBoxes.Import(LangID)
        Open.Filter = "FilesAndFolders Access backup|*.FFAB"
        Open.FilterIndex = 0
        If Open.ShowDialog = DialogResult.Cancel Then Exit Sub
        FileOpen(1, Open.FileName, OpenMode.Binary)
        FileGet(1, Bak)
        FileClose(1)
        ' The check runs before any file is touched, so a backup whose list or users version
        ' differs leaves the current files unchanged.
        If Bak.List.FileVersion <> ListFileVer Or Bak.Users.FileVersion <> UsersFileVer Then
            MsgBox(Main.Messages.DialogBoxes.FileNotValid(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If MsgBox(Main.Messages.DialogBoxes.strDate(LangID) & Bak.BakDate & vbCrLf & Main.Messages.DialogBoxes.strContinue(LangID), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        ' Both program files are overwritten before the users are decrypted in memory, so the
        ' files keep the encrypted form.
        FileOpen(1, ProgPath & "\List.FFA", OpenMode.Binary)
        FilePut(1, Bak.List)
        FileClose(1)
        FileOpen(1, ProgPath & "\Users.FFA", OpenMode.Binary)
        FilePut(1, Bak.Users)
        FileClose(1)
        ' The users are kept with their passwords decrypted, as frmmain_Load reads them.
        UsersFile = Bak.Users
        ' The Crypt settings are fixed and only DValue changes, set to each user's index plus 2:
        ' user 0 uses 2 and user 3 uses 5. Reordering Users would pair passwords with the wrong
        ' value.
        Dim Decode As New Crypt With {.MValue = 5, .QValue = 4, .AValue = 1, .BValue = 86, .CValue = 15}
        For i = 0 To UsersFile.Users.GetUpperBound(0)
            Decode.DValue = i + 2
            UsersFile.Users(i).PWD = Decode.Decrypt(UsersFile.Users(i).PWD)
        Next
        ' The rows are rebuilt from the List.FFA just written.
        LoadList()
        AddLog(MsgLog.Main.ListImported(LangID))
        MsgBox(Main.Messages.DialogBoxes.Imported(LangID), MsgBoxStyle.Information)
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                FileClose(1)
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region
#Region "Visit Home Page"
    ''' <summary>
    ''' The web address is passed to Process.Start through a ProcessStartInfo, and any failure goes
    ''' to the shared error block.
    ''' </summary>
    Private Sub VisitTheHomePageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitTheHomePageToolStripMenuItem.Click
        On Error GoTo Err
        Dim oProc As New ProcessStartInfo
        oProc.FileName = "http://homepage.example"
        Process.Start(oProc)
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Works the same way as the home page handler, with the forum's address.
    ''' </summary>
    Private Sub VisitTheOfficialForumToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles VisitTheOfficialForumToolStripMenuItem.Click
        On Error GoTo Err
        Dim oProc As New ProcessStartInfo
        oProc.FileName = "http://forum.example"
        Process.Start(oProc)
        Exit Sub
Err:    AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
#End Region

End Class

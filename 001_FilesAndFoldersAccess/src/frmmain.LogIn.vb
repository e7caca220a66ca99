' Verifies the disk the program runs from against a value stored in the registry, finds users by
' name, runs the login dialog and fills the item list view from List.FFA. LogIn shows frmlogwin
' and reads the shared Logged flag afterwards, then calls LoadList, while LoadList calls LogIn
' first when nobody is logged in. UserBYName and LoadList read the form-wide UsersFile and
' SaveFile structures. LoadList rebuilds the five list columns (name, path, type label, rule count
' or NotFound text, adder) that the other handlers read back. Errors go to MsgError, whose answer
' resumes, leaves, or saves the log and ends the program.
Imports System.IO
Imports System.Drawing
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Security
Imports System.Security.Permissions
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Microsoft.Win32

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends the whole program at once with End.
    ''' </summary>
    Private Sub AuthenticationFaild()
        End
    End Sub
    ''' <summary>
    ''' Reads the model name of the physical disk that holds the program and ends the program unless
    ''' it equals the decrypted text stored in the registry. It has no error handler, so a missing
    ''' registry key or a too-short model raises to the caller.
    ''' </summary>
    Private Sub CheckIdentity()
        ' This default is kept when no disk drive matches below, and it is long enough for the six
        ' character pairs read later.
        Dim Model As String = "Not valid disc"
        Dim objWMIService = GetObject("winmgmts:\\" & "." & "\root\cimv2")
        Dim colItems = objWMIService.ExecQuery("Select * from Win32_DiskDrive")
        Dim MainDisk As New IO.DriveInfo(My.Application.Info.DirectoryPath.Substring(0, 3))
        Dim PathIdx As Integer = -1

        ' PathIdx becomes the position of the program's drive letter in the logical drive list, or
        ' stays -1 if the drive is not found there.
        For i = 0 To My.Computer.FileSystem.Drives.Count - 1
            If MainDisk.Name = My.Computer.FileSystem.Drives.Item(i).Name Then
                PathIdx = i
                Exit For
            End If
        Next

        ' The WMI Index of each disk drive is compared with that position, and the last match
        ' wins.
        For Each objItem In colItems
            If objItem.Index = PathIdx Then Model = objItem.Model
        Next
        Dim Crypt As New Crypt
        ' Each key value is the sum of one character code from the front of the model and one from
        ' the back. For a model "ABCDEFGH", AValue = 65 + 72 = 137 and BValue = 66 + 71 = 137. A
        ' model shorter than six characters throws here.
        Crypt.AValue = AscW(Model.Chars(0)) + AscW(Model.Chars(Model.Length - 1))
        Crypt.BValue = AscW(Model.Chars(1)) + AscW(Model.Chars(Model.Length - 2))
        Crypt.CValue = AscW(Model.Chars(2)) + AscW(Model.Chars(Model.Length - 3))
        Crypt.DValue = AscW(Model.Chars(3)) + AscW(Model.Chars(Model.Length - 4))
        Crypt.MValue = AscW(Model.Chars(4)) + AscW(Model.Chars(Model.Length - 5))
        Crypt.QValue = AscW(Model.Chars(5)) + AscW(Model.Chars(Model.Length - 6))

        Dim CMP() As String = New String() {}
        ' The registry value is read as a string array. A missing key makes OpenSubKey return
        ' Nothing, so the GetValue call fails.
        CMP =
            CType(Registry.CurrentUser.OpenSubKey(
                  "Software\SampleVendor\Files&Folders Access").GetValue("b7b84269-d02b-4f81-91e2-15600fd43238"), String())
        Dim MMMM As String = ""

        ' The loop stops before the last element and puts "|" after each joined element, so
        ' {"a","b","c"} becomes "a|b|".
        For i As Integer = 0 To CMP.GetUpperBound(0) - 1
            MMMM += CMP(i).ToString() & "|"
        Next
        ' The decrypted text must equal the model exactly; otherwise the wrong-disc message is
        ' shown and the program ends.
        If Not Model = Crypt.Decrypt(MMMM) Then
            MsgBox(Languages.Authentication.FFA.WrongDisc(LangID), MsgBoxStyle.Critical)
            End
        End If
    End Sub

    ''' <summary>
    ''' Returns the first user whose Name equals the argument, or NotLogged when none does or when
    ''' the error handler does not resume.
    ''' </summary>
    Function UserBYName(ByVal Name As String) As User
        On Error GoTo Err
        Dim i As Object
        UserBYName = NotLogged
        ' UBound fails if Users is Nothing, which sends control to the handler.
        For i = 0 To UBound(UsersFile.Users)
            If UsersFile.Users(i).Name = Name Then Return UsersFile.Users(i)
        Next
        Exit Function
Err:
        AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            ' A Same answer falls through to the end of the function, so NotLogged is returned.
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
        UserBYName = NotLogged
    End Function
    ''' <summary>
    ''' Asks for a login through frmlogwin and, when Logged is true afterwards, greets the user and
    ''' reloads the list.
    ''' </summary>
    Public Sub LogIn()
        On Error GoTo Err
        AddLog(Languages.FilesAndFoldersAccess.MsgLog.Main.TryLogIn(LangID))
        ' A user who is already logged in can cancel here; answering Yes logs them out before the
        ' dialog opens.
        If Logged Then
            If MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.Log.AlredyLogged(LangID), _
                      MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
            LogOutToolStripMenuItem_Click(Me, New System.EventArgs())
        End If

        ' With auto-login the last user's name and password are prefilled, and the password is the
        ' plain text decrypted in frmmain_Load. An unknown name gives NotLogged's empty password.
        If UsersFile.LastUser.AutoLogIn Then
            frmlogwin.cmbname.Text = UsersFile.LastUser.Name
            frmlogwin.txtpwd.Text = UserBYName(UsersFile.LastUser.Name).PWD
            frmlogwin.ShowDialog()
        Else
            frmlogwin.cmbname.Text = ""
            frmlogwin.txtpwd.Text = ""
            frmlogwin.ShowDialog()
        End If
        ' Logged is read after the dialog closes; if it is still false, the list is left as it is.
        If Not Logged Then Exit Sub
        AddLog(Languages.FilesAndFoldersAccess.MsgLog.Main.LoggedIn(LangID))
        MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.Log.Back(LangID) & LoggedUser.Name, _
               MsgBoxStyle.Information)
        LoadList()
        Exit Sub
Err:
        AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(LangID))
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
    ''' Rebuilds lstlist from List.FFA after checking the LoadList right.
    ''' </summary>
    Public Sub LoadList()
        On Error GoTo Err
        Dim i As Object
        Dim i1 As Object

        AddLog(Languages.FilesAndFoldersAccess.MsgLog.Main.TryLoadlist(LangID))
        ' When LogIn succeeds it calls LoadList itself, so the list is filled by that nested call
        ' and then again here.
        If Logged = False Then LogIn()
        If LoggedUser.LoadList = False Then
            MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.List.CantLoad(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If

        ' The file is read as one List structure over channel 1, and the handler also closes
        ' channel 1 in case the read failed.
        FileOpen(1, ProgPath & "\List.FFA", OpenMode.Binary)
        FileGet(1, SaveFile)
        FileClose(1)

        ' Clearing this flag tells the add handlers that the view matches the saved list again.
        AddedTmpList = False

        ' A version mismatch ends the program rather than showing a partial list.
        If SaveFile.FileVersion <> ListFileVer Then
            MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.DialogBoxes.FileNotValid(LangID), MsgBoxStyle.Critical)
            End
        End If
        lstlist.Items.Clear()
        ' Files are listed first, then folders, and SaveList later rebuilds both arrays from these
        ' rows by their column 2 label.
        For i = 0 To UBound(SaveFile.Files)
            lstlist.Items.Add(SaveFile.Files(i).Name)
            lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Path)
            lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Languages.FilesAndFoldersAccess.Main.Messages.List _
                                                                    .File(LangID))
            If My.Computer.FileSystem.FileExists(SaveFile.Files(i).Path) Then
                FileAcc = My.Computer.FileSystem.GetFileInfo(SaveFile.Files(i).Path).GetAccessControl()
                ' Column 3 holds the number of explicit and inherited access rules, with
                ' identities of the same type as UserID.
                Rules = FileAcc.GetAccessRules(True, True, UserID.GetType)
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Adder.Name)
            Else
                ' For a missing path every cell is painted red, and the NotFound text goes in
                ' column 3 where the count would be.
                lstlist.Items(lstlist.Items.Count - 1).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems(1).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems(2).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Languages.FilesAndFoldersAccess.Main.Messages.List _
                                                                        .NotFound(LangID))
                lstlist.Items(lstlist.Items.Count - 1).SubItems(3).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Files(i).Adder.Name)
                lstlist.Items(lstlist.Items.Count - 1).SubItems(4).ForeColor = Color.Red
            End If
        Next
        For i1 = 0 To UBound(SaveFile.Folders)
            lstlist.Items.Add(SaveFile.Folders(i1).Name)
            lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i1).Path)
            lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Languages.FilesAndFoldersAccess.Main.Messages.List _
                                                                    .Folder(LangID))
            If My.Computer.FileSystem.DirectoryExists(SaveFile.Folders(i1).Path) Then
                FolderAcc = My.Computer.FileSystem.GetDirectoryInfo(SaveFile.Folders(i1).Path).GetAccessControl()
                Rules = FolderAcc.GetAccessRules(True, True, UserID.GetType)
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Rules.Count)
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i1).Adder.Name)
            Else
                lstlist.Items(lstlist.Items.Count - 1).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems(1).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems(2).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Languages.FilesAndFoldersAccess.Main.Messages.List _
                                                                        .NotFound(LangID))
                lstlist.Items(lstlist.Items.Count - 1).SubItems(3).ForeColor = Color.Red
                lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(SaveFile.Folders(i1).Adder.Name)
                lstlist.Items(lstlist.Items.Count - 1).SubItems(4).ForeColor = Color.Red
            End If
        Next

        AddLog(Languages.FilesAndFoldersAccess.MsgLog.Main.Listloaded(LangID))
        Exit Sub
Err:
        AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(LangID))
        FileClose(1)
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select

    End Sub

End Class

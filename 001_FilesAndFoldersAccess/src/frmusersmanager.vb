''' <summary>
''' A Windows form for managing the program's user accounts: it reads the encrypted users file into
''' two lists, lets the operator add, edit and delete accounts, and writes the lists back to disk.
''' lstdetails holds one row per user, and lstusers holds the matching names at the same indexes.
''' Every handler reads and writes rows by lstusers.SelectedIndex, so the two lists must always stay
''' the same length and in the same order. Row 0 is protected from editing and deletion, and is the
''' only row allowed level 0. A lower level number ranks higher: a user may only create or edit
''' accounts whose level is the same as or greater than their own. The public ConfPWD field is
''' compared with the password fields after each frmconfPWD dialog closes.
''' </summary>
Public Class frmusersmanager

    ''' <summary>
    ''' Read right after frmconfPWD.ShowDialog returns. cmdnew compares it with txtpwd, and cmdedit
    ''' and cmddelete compare it with the stored password of the selected row.
    ''' </summary>
    Public ConfPWD As String

    Private Sub frmusersmanager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Every handler here uses the same error path. The error is logged and MsgError returns a
        ' choice. Nxt resumes at the statement after the failing one. Same does nothing more, so
        ' the Sub ends. Exi saves the log and terminates the whole program with End.
        On Error GoTo ErrorHandler

        Languages.FilesAndFoldersAccess.UsersManager.frmusersmanager.InterfaceTexts(Me, frmmain.LangID)

        ' The exact name "Admin" gets every rights checkbox enabled. Any other logged user can
        ' only set the rights they hold themselves. chkautologin is not in either list, so it
        ' keeps its designer setting.
        If frmmain.LoggedUser.Name = "Admin" Then

            chkloadlist.Enabled = True
            chksavelist.Enabled = True
            chkadditems.Enabled = True
            chkremoveitems.Enabled = True
            chkseeACL.Enabled = True
            chkeditACL.Enabled = True
            chkLoadUsers.Enabled = True
            chksaveusers.Enabled = True
            chkchangeother.Enabled = True
            chkras.Enabled = True
            chkseewinusers.Enabled = True
            chkchangewinuser.Enabled = True
            chksidmanager.Enabled = True
            chkprintlist.Enabled = True
            chkprintacl.Enabled = True
            chksettings.Enabled = True


        Else

            chkloadlist.Enabled = frmmain.LoggedUser.LoadList
            chksavelist.Enabled = frmmain.LoggedUser.SaveList
            chkadditems.Enabled = frmmain.LoggedUser.AddItems
            chkremoveitems.Enabled = frmmain.LoggedUser.RemoveItems
            chkseeACL.Enabled = frmmain.LoggedUser.SeeACL
            chkeditACL.Enabled = frmmain.LoggedUser.EditACL
            chkLoadUsers.Enabled = frmmain.LoggedUser.LoadUser
            chksaveusers.Enabled = frmmain.LoggedUser.SaveUser
            chkchangeother.Enabled = frmmain.LoggedUser.ChangeOther
            chkras.Enabled = frmmain.LoggedUser.RAS
            chkseewinusers.Enabled = frmmain.LoggedUser.SeeWinUsers
            chkchangewinuser.Enabled = frmmain.LoggedUser.ChangeWinUser
            chksidmanager.Enabled = frmmain.LoggedUser.SidManager
            chkprintlist.Enabled = frmmain.LoggedUser.PrintList
            chkprintacl.Enabled = frmmain.LoggedUser.PrintACL
            chksettings.Enabled = frmmain.LoggedUser.ChangeSettings

        End If

        ' The lists start empty, so the users file is loaded through the same handler as the
        ' reload button. A read failure at this point goes to cmdcancel_Click's own handler, not
        ' to this one.
        cmdcancel_Click(sender, e)

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub lstusers_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstusers.DoubleClick

        On Error GoTo ErrorHandler

        ' Copies the double-clicked row into the edit fields. With no selection the index is -1,
        ' Items(-1) throws, and the error handler takes over. Flag columns hold "True" or "False"
        ' text, which is converted implicitly to Checked.
        txtname.Text = lstdetails.Items(lstusers.SelectedIndex).Text
        ' The stored password is shown only when the row belongs to the logged user. For any other
        ' row the field is cleared, so saving that row with Edit needs a new password typed in.
        If lstdetails.Items(lstusers.SelectedIndex).Text = frmmain.LoggedUser.Name Then txtpwd.Text = lstdetails.Items(lstusers.SelectedIndex).SubItems(1).Text Else txtpwd.Text = ""
        chkloadlist.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(2).Text
        chksavelist.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(3).Text
        chkadditems.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(4).Text
        chkremoveitems.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(5).Text
        chkseeACL.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(6).Text
        chkeditACL.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(7).Text
        chkautologin.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(8).Text
        chkLoadUsers.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(9).Text
        chksaveusers.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(10).Text
        chkchangeother.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(11).Text
        chkras.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(12).Text
        chkseewinusers.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(13).Text
        chkchangewinuser.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(14).Text
        chksidmanager.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(15).Text
        chkprintlist.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(16).Text
        chkprintacl.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(17).Text
        chksettings.Checked = lstdetails.Items(lstusers.SelectedIndex).SubItems(18).Text
        ' Column 19 is the level as text. For example, "3" becomes Value 3. A "0" on a row other
        ' than index 0 is pushed up to 1 by txtlevel_ValueChanged.
        txtlevel.Value = lstdetails.Items(lstusers.SelectedIndex).SubItems(19).Text

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnew.Click

        On Error GoTo ErrorHandler

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.Users.NewUser(frmmain.LangID))

        ' The checks run in this order: name present, password confirmed, level allowed, name
        ' unique. The first failure shows a message and leaves the lists unchanged.
        If txtname.Text = "" Then

            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.EmptyName(frmmain.LangID))

            Exit Sub

        End If

        ' The dialog asks for the password again, and the value returned in ConfPWD must equal
        ' txtpwd exactly.
        frmconfPWD.ShowDialog()

        If ConfPWD <> txtpwd.Text Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.NotConfirmed(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        ' A new account cannot outrank its creator. For example, with the logged level at 2,
        ' choosing 1 is refused and choosing 2 or 3 is accepted.
        If txtlevel.Value < frmmain.LoggedUser.Level Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.WrongLevel(frmmain.LangID))

            Exit Sub

        End If

        Dim Found As Boolean = False

        ' The whole list is scanned with no early exit. Found only records whether any row already
        ' uses this name.
        For i As Integer = 0 To lstdetails.Items.Count - 1

            If txtname.Text = lstdetails.Items(i).Text Then
                Found = True
            End If

        Next

        If Found Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.AlredyExist(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub

        End If

        ' The row is built in the fixed column layout that every other handler indexes by number.
        ' Column 0 is the name, 1 the password, 2 to 18 the flags in checkbox order (autologin at
        ' 8) and 19 the level. Adding these sub-items in any other order would shift every column.
        ' The name goes into lstusers at the same time, which keeps both lists aligned at the new
        ' last index.
        lstdetails.Items.Add(txtname.Text)
        lstusers.Items.Add(txtname.Text)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(txtpwd.Text)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkloadlist.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chksavelist.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkadditems.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkremoveitems.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkseeACL.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkeditACL.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkautologin.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkLoadUsers.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chksaveusers.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkchangeother.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkras.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkseewinusers.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkchangewinuser.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chksidmanager.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkprintlist.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chkprintacl.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(chksettings.Checked)
        lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(txtlevel.Value)

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdedit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdedit.Click

        On Error GoTo ErrorHandler

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.Users.EditUser(frmmain.LangID))

        If txtname.Text = "" Then

            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.EmptyName(frmmain.LangID))

            Exit Sub

        End If

        ' Row 0 can never be edited. This also blocks edits whenever the first entry is the one
        ' selected.
        If lstusers.SelectedIndex = 0 Then

            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.Admin(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub

        End If


        ' The target's current level text is converted implicitly before comparing. For example,
        ' with the logged level at 2 and the target at 1, 2 > 1 and the edit is refused. A target
        ' at level 2 or 3 passes.
        If frmmain.LoggedUser.Level > lstdetails.Items(lstusers.SelectedIndex).SubItems(19).Text Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.WrongLevel(frmmain.LangID))

            Exit Sub

        End If

        ' The new level in txtlevel is checked too, so an allowed account cannot be raised above
        ' the editor's own rank.
        If txtlevel.Value < frmmain.LoggedUser.Level Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.WrongLevel(frmmain.LangID))

            Exit Sub

        End If

        ' Two dialogs run in sequence. The first, with OldPWD set, must return the row's current
        ' stored password. The second must repeat the new password in txtpwd. Either mismatch
        ' stops the edit.
        frmconfPWD.OldPWD = True
        frmconfPWD.ShowDialog()

        If ConfPWD <> lstdetails.Items(lstusers.SelectedIndex).SubItems(1).Text Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.WrongOldPWD(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        frmconfPWD.ShowDialog()

        If ConfPWD <> txtpwd.Text Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.NotConfirmed(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        Dim Found As Boolean = False

        For i As Integer = 0 To lstdetails.Items.Count - 1

            ' The selected row is skipped, so keeping an account's own name does not count as a
            ' duplicate. Renaming to a name used by another row does.
            If txtname.Text = lstdetails.Items(i).Text And Not lstusers.SelectedIndex = i Then
                Found = True
            End If

        Next

        If Found Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.AlredyExist(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub

        End If

        ' The name in lstusers and every column in lstdetails are overwritten in place at the same
        ' index, using the layout described in cmdnew_Click.
        lstusers.Items(lstusers.SelectedIndex) = txtname.Text

        lstdetails.Items(lstusers.SelectedIndex).Text = txtname.Text
        lstdetails.Items(lstusers.SelectedIndex).SubItems(1).Text = txtpwd.Text
        lstdetails.Items(lstusers.SelectedIndex).SubItems(2).Text = chkloadlist.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(3).Text = chksavelist.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(4).Text = chkadditems.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(5).Text = chkremoveitems.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(6).Text = chkseeACL.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(7).Text = chkeditACL.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(8).Text = chkautologin.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(9).Text = chkLoadUsers.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(10).Text = chksaveusers.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(11).Text = chkchangeother.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(12).Text = chkras.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(13).Text = chkseewinusers.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(14).Text = chkchangewinuser.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(15).Text = chksidmanager.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(16).Text = chkprintlist.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(17).Text = chkprintacl.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(18).Text = chksettings.Checked
        lstdetails.Items(lstusers.SelectedIndex).SubItems(19).Text = txtlevel.Value

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmddelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmddelete.Click

        On Error GoTo ErrorHandler

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.Users.DeleteUser(frmmain.LangID))

        ' As in Edit, the first row cannot be removed.
        If lstusers.SelectedIndex = 0 Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.Admin(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub

        End If

        ' The label is changed so the dialog asks for the selected account's current password.
        ' Deletion continues only if ConfPWD matches the stored value in column 1.
        frmconfPWD.Label1.Text = Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.OldPWD(frmmain.LangID)
        frmconfPWD.ShowDialog()

        If ConfPWD <> lstdetails.Items(lstusers.SelectedIndex).SubItems(1).Text Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.WrongOldPWD(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        ' The lstdetails row must be removed first, because it is found through
        ' lstusers.SelectedIndex. Removing the lstusers entry first would clear or move the
        ' selection, and the wrong detail row, or none, would go.
        lstdetails.Items(lstusers.SelectedIndex).Remove()
        lstusers.Items.Remove(lstusers.SelectedItem)
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdapply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdapply.Click

        Dim a As Object

        On Error GoTo ErrorHandler

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.Users.SaveUsers(frmmain.LangID))

        ' Saving needs a logged user whose SaveUser right is set. LogIn runs first if nobody is
        ' logged in. The rights check then uses whoever LoggedUser is afterwards.
        If frmmain.Logged = False Then
            frmmain.LogIn()
        End If

        If frmmain.LoggedUser.SaveUser = False Then
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.CantSave(frmmain.LangID), MsgBoxStyle.Critical)

            Exit Sub
        End If

        ' ReDim without Preserve drops the old array and sizes it to the row count. With zero rows
        ' the bound is -1, the array is empty and both loops below do nothing.
        ReDim frmmain.UsersFile.Users(lstdetails.Items.Count - 1)

        ' Each row's column texts are copied into the matching fields by position, with implicit
        ' conversion. Column 0 is the name, 1 the password, 2 to 18 the flags and 19 the level.
        For a = 0 To lstdetails.Items.Count - 1
            frmmain.UsersFile.Users(a).Name = lstdetails.Items(a).Text
            frmmain.UsersFile.Users(a).PWD = lstdetails.Items(a).SubItems(1).Text
            frmmain.UsersFile.Users(a).LoadList = lstdetails.Items(a).SubItems(2).Text
            frmmain.UsersFile.Users(a).SaveList = lstdetails.Items(a).SubItems(3).Text
            frmmain.UsersFile.Users(a).AddItems = lstdetails.Items(a).SubItems(4).Text
            frmmain.UsersFile.Users(a).RemoveItems = lstdetails.Items(a).SubItems(5).Text
            frmmain.UsersFile.Users(a).SeeACL = lstdetails.Items(a).SubItems(6).Text
            frmmain.UsersFile.Users(a).EditACL = lstdetails.Items(a).SubItems(7).Text
            frmmain.UsersFile.Users(a).AutoLogIn = lstdetails.Items(a).SubItems(8).Text
            frmmain.UsersFile.Users(a).LoadUser = lstdetails.Items(a).SubItems(9).Text
            frmmain.UsersFile.Users(a).SaveUser = lstdetails.Items(a).SubItems(10).Text
            frmmain.UsersFile.Users(a).ChangeOther = lstdetails.Items(a).SubItems(11).Text
            frmmain.UsersFile.Users(a).RAS = lstdetails.Items(a).SubItems(12).Text
            frmmain.UsersFile.Users(a).SeeWinUsers = lstdetails.Items(a).SubItems(13).Text
            frmmain.UsersFile.Users(a).ChangeWinUser = lstdetails.Items(a).SubItems(14).Text
            frmmain.UsersFile.Users(a).SidManager = lstdetails.Items(a).SubItems(15).Text
            frmmain.UsersFile.Users(a).PrintList = lstdetails.Items(a).SubItems(16).Text
            frmmain.UsersFile.Users(a).PrintACL = lstdetails.Items(a).SubItems(17).Text
            frmmain.UsersFile.Users(a).ChangeSettings = lstdetails.Items(a).SubItems(18).Text
            frmmain.UsersFile.Users(a).Level = lstdetails.Items(a).SubItems(19).Text
        Next

        ' Only the password field is encrypted. The Crypt settings here, and DValue as index + 2,
        ' must be identical in cmdcancel_Click, or passwords read back will not match what was
        ' written. For example, the user at index 3 uses DValue 5 both when saving and when
        ' loading.
        Dim EncrPWD As New Crypt With {.MValue = 5, .QValue = 4, .AValue = 1, .BValue = 86, .CValue = 15}

        For a = 0 To frmmain.UsersFile.Users.GetUpperBound(0)
            EncrPWD.DValue = a + 2
            frmmain.UsersFile.Users(a).PWD = EncrPWD.Encrypt(frmmain.UsersFile.Users(a).PWD)
        Next

        ' The whole UsersFile structure is written in binary to Users.FFA in the program folder
        ' through file number 1. That same number is used by the load handler.
        FileOpen(1, frmmain.ProgPath & "\Users.FFA", OpenMode.Binary)

        FilePut(1, frmmain.UsersFile)

        FileClose(1)

        ' After writing, the in-memory passwords are decrypted again with the same per-index
        ' DValue. UsersFile then holds plain passwords, just as it does after a load.
        For a = 0 To frmmain.UsersFile.Users.GetUpperBound(0)
            EncrPWD.DValue = a + 2
            frmmain.UsersFile.Users(a).PWD = EncrPWD.Decrypt(frmmain.UsersFile.Users(a).PWD)
        Next

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))
        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click

        Dim a As Object

        On Error GoTo ErrorHandler

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.Users.LoadUsers(frmmain.LangID))

        ' Both lists are cleared and refilled from disk, so any unsaved additions, edits or
        ' deletions are dropped. Load also calls this handler to fill the form on open.
        lstusers.Items.Clear()
        lstdetails.Items.Clear()

        FileOpen(1, frmmain.ProgPath & "\Users.FFA", OpenMode.Binary)

        ' FileGet fills frmmain.UsersFile in place from the binary file. The Users array then has
        ' as many entries as were saved.
        FileGet(1, frmmain.UsersFile)

        FileClose(1)

        Dim EncrPWD As New Crypt With {.MValue = 5, .QValue = 4, .AValue = 1, .BValue = 86, .CValue = 15}

        ' This reverses the encryption done in cmdapply_Click. It uses the same Crypt settings and
        ' the same DValue, index + 2, for each position.
        For a = 0 To frmmain.UsersFile.Users.GetUpperBound(0)
            EncrPWD.DValue = a + 2
            frmmain.UsersFile.Users(a).PWD = EncrPWD.Decrypt(frmmain.UsersFile.Users(a).PWD)
        Next

        ' Rows are rebuilt in the same column order used everywhere else. Each name is also added
        ' to lstusers, which keeps the two lists aligned by index. Boolean and level fields become
        ' their text form, such as "True" or "3".
        For a = 0 To UBound(frmmain.UsersFile.Users)
            lstusers.Items.Add(frmmain.UsersFile.Users(a).Name)
            lstdetails.Items.Add(frmmain.UsersFile.Users(a).Name)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).PWD)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).LoadList)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).SaveList)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).AddItems)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).RemoveItems)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).SeeACL)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).EditACL)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).AutoLogIn)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).LoadUser)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).SaveUser)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).ChangeOther)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).RAS)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).SeeWinUsers)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).ChangeWinUser)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).SidManager)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).PrintList)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).PrintACL)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).ChangeSettings)
            lstdetails.Items(lstdetails.Items.Count - 1).SubItems.Add(frmmain.UsersFile.Users(a).Level)

        Next

        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))
        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))
        ' The file is closed here because an error may strike between FileOpen and FileClose.
        ' Otherwise number 1 would stay open and the next FileOpen(1), from a reload or a save,
        ' would fail.
        FileClose(1)

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdhelp.Click

        On Error GoTo ErrorHandler

        ' Shows the localized text followed by up to the first four characters of txtpwd in
        ' quotes. An empty field shows ''.
        MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.PWD(frmmain.LangID) & "'" & Strings.Left(txtpwd.Text, 4) & "'")

        Exit Sub

ErrorHandler:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))

        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub txtlevel_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtlevel.ValueChanged

        ' Level 0 is allowed only while the first row is selected. With no selection the index is
        ' -1, so 0 is refused there too. Setting Value to 1 raises this event again, but the
        ' condition is then false, so the message does not repeat.
        If txtlevel.Value = 0 And Not lstusers.SelectedIndex = 0 Then
            txtlevel.Value = 1
            MsgBox(Languages.FilesAndFoldersAccess.UsersManager.Messages.Rights.Level0(frmmain.LangID), MsgBoxStyle.Critical)
        End If

    End Sub
End Class

' A dialog that builds a list of Windows accounts, each item tagged with the binary form of its
' security identifier (SID), and lets the user pick one as the account the main form works with.
' The list comes from three sources in a fixed order: profiles under the local machine's
' ProfileList registry key, built-in groups enabled in the BIG.FFA settings file, and the main
' form's AddedUsers. InitializeBUILTIN must run before cmdupdate_Click, because the refresh only
' walks the BUILTIN array it fills. Single SIDs can also be saved to a file and loaded back
' through the shared Sid structure, using file number 1 for every file read and write.
Option Explicit On

Imports Microsoft.Win32
Imports Languages
Imports Languages.FilesAndFoldersAccess

Public Class frmwinusers

    ''' <summary>
    ''' InitializeBUILTIN compares this string with the FileVersion read from BIG.FFA. Any other
    ''' value rejects the whole file, so changing it makes existing settings files unreadable.
    ''' </summary>
    Public Const BIGLastVersion As String = "1.0"
    ''' <summary>
    ''' The record layout of BIG.FFA, read in one FileGet call. Each flag turns on one fixed
    ''' well-known SID. Reordering or adding fields changes the binary layout that existing files
    ''' must match.
    ''' </summary>
    Structure BuiltInGroups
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
    ''' <summary>
    ''' SIDs of the enabled built-in groups, in the order InitializeBUILTIN appends them rather than
    ''' in structure order. It is empty, with upper bound -1, when the file is rejected or no flag
    ''' is set.
    ''' </summary>
    Public BUILTIN() As Security.Principal.SecurityIdentifier

    ''' <summary>
    ''' Index of the last ProfileList subkey, so the profile loop runs zero times when the key has
    ''' no subkeys.
    ''' </summary>
    Private LastProfile As Integer
    ''' <summary>
    ''' Buffer shared by cmdload_Click and cmdexport_Click. It holds whatever was last loaded or
    ''' exported, and its binary layout is what both handlers expect in files.
    ''' </summary>
    Private Sid As frmMain.Sid
#Region "Others"
    ''' <summary>
    ''' Fills BUILTIN from the flags in BIG.FFA. On a version mismatch it shows a message and leaves
    ''' the array empty, so the list refresh adds no group items.
    ''' </summary>
    Sub InitializeBUILTIN()
        Dim BIG As New BuiltInGroups
        FileOpen(1, frmmain.ProgPath & "\BIG.FFA", OpenMode.Binary)
        FileGet(1, BIG)
        FileClose(1)
        ' Resets to an empty array whose upper bound is -1, so the first append below grows it to
        ' one element at index 0.
        ReDim BUILTIN(-1)
        ' The check comes after the array reset, so a rejected file also clears any groups from an
        ' earlier call.
        If BIG.FileVersion <> BIGLastVersion Then
            MsgBox(FilesAndFoldersAccess.Main.Messages.DialogBoxes.FileNotValid(frmmain.LangID))
            Return
        End If
        ' Every block below uses the same pattern: grow the array by one with ReDim Preserve, then
        ' store the SID in the new last slot. Three true flags yield indices 0, 1 and 2.
        If BIG.AccountOperators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-548")
        End If
        If BIG.Administrators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-544")
        End If
        If BIG.Anonymous Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-7")
        End If
        If BIG.AuthenticatedUsers Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-11")
        End If
        If BIG.BackupOperators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-551")
        End If
        If BIG.Batch Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-3")
        End If
        If BIG.Dialup Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-1")
        End If
        If BIG.Guests Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-546")
        End If
        If BIG.IncomingForestTrustBuilders Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-557")
        End If
        If BIG.Network Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-2")
        End If
        If BIG.NetworkConfigurationOperators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-556")
        End If
        If BIG.PerformanceLogonUsers Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-559")
        End If
        If BIG.PerformanceMonitorUsers Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-558")
        End If
        If BIG.PowerUsers Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-547")
        End If
        If BIG.PrintOperators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-550")
        End If
        If BIG.PW2KCA Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-554")
        End If
        If BIG.RemoteDesktopUsers Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-555")
        End If
        If BIG.Replicators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-552")
        End If
        If BIG.Service Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-6")
        End If
        If BIG.SeverOperators Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-549")
        End If
        If BIG.TerminalLicenseService Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-561")
        End If
        If BIG.Users Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-545")
        End If
        If BIG.WindowsAuthorizationAccessGroup Then
            ReDim Preserve BUILTIN(BUILTIN.GetUpperBound(0) + 1)
            BUILTIN(BUILTIN.GetUpperBound(0)) = New Security.Principal.SecurityIdentifier("S-1-5-32-560")
        End If
    End Sub

    ''' <summary>
    ''' Adds exactly one list item for BUILTIN(I). cmdupdate_Click relies on that, because it tags
    ''' the last item right after this call.
    ''' </summary>
    Private Sub AddBIG(ByVal I As Integer)
        ' Tries to turn the SID into the same identity type as frmACLEditor.User, giving a
        ' readable name. If translation throws, for example for a SID with no account mapping, the
        ' raw SID string is shown instead.
        Try
            lstusers.Items.Add(BUILTIN(I).Translate(frmACLEditor.User.GetType).Value)
        Catch
            lstusers.Items.Add(BUILTIN(I).Value)
        End Try

    End Sub
#End Region

    Private Sub cmdclose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub frmwinusers_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err

        ' Order matters: texts first, then the group list, then the refresh that reads it.
        frmmain.AddLog(MsgLog.WinUsers.LoadUsers(frmmain.LangID))
        WinUsers.frmWinUsers.InterfaceTexts(Me, frmmain.LangID)
        InitializeBUILTIN()
        cmdupdate_Click(sender, e)

        frmmain.AddLog(MsgLog.General.Completed(frmmain.LangID))

        Exit Sub
Err:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        ' Nxt resumes at the statement after the one that failed. Same leaves the handler.
        ' Exi saves the log and ends the whole process.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Makes the selected item's SID the main form's UserID. It requires the ChangeWinUser
    ''' permission and a selection.
    ''' </summary>
    Private Sub cmdchange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdchange.Click
        On Error GoTo err

        frmmain.AddLog(MsgLog.WinUsers.ChangeUser(frmmain.LangID))
        If Not frmMain.LoggedUser.ChangeWinUser Then
            MsgBox(WinUsers.Messages.DialogBoxes.CantChange(frmMain.LangID))
            Exit Sub
        End If

        If lstusers.SelectedItems.Count = 0 Then
            MsgBox("You must select an user.", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Every item's Tag is expected to hold a SID in binary form. A Tag of any other type makes
        ' CType throw and sends control to the error handler.
        Dim bytes() As Byte = CType(lstusers.SelectedItems(0).Tag, Byte())

        ' Offset 0 because the whole array is one SID.
        Dim NewID As New Security.Principal.SecurityIdentifier(bytes, 0)
        frmmain.UserID = NewID

        frmmain.AddLog(MsgLog.WinUsers.UserChanged(frmmain.LangID) & frmACLEditor.SIDName(NewID))

        Me.Close()

        Exit Sub
err:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Appends one SID read from a file chosen by the user, labelled "PCName\UserName". The item
    ''' lasts only until the next refresh, which clears the list.
    ''' </summary>
    Private Sub cmdload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdload.Click
        On Error GoTo Err
        frmmain.AddLog(MsgLog.WinUsers.LoadSID(frmmain.LangID))
        Open.Title = WinUsers.Messages.DialogBoxes.OpenTitle(frmmain.LangID)
        If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' Reads the same structure layout that cmdexport_Click writes, so an exported file loads
        ' back unchanged.
        FileOpen(1, Open.FileName, OpenMode.Binary)
        FileGet(1, Sid)
        FileClose(1)
        lstusers.Items.Add(Sid.PCName & "\" & Sid.UserName)
        lstusers.Items(lstusers.Items.Count - 1).Tag = Sid.BinaryForm

        frmmain.AddLog(MsgLog.General.Completed(frmmain.LangID))

        Exit Sub
Err:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' Only this handler closes file number 1 when leaving after an error, since the
                ' failure may have happened while the file was open.
                FileClose(1)
                Exit Sub
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Writes the selected item as a Sid record. The machine and user names come from splitting the
    ''' item text at the backslash, and the SID bytes come from its Tag.
    ''' </summary>
    Private Sub cmdexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        On Error GoTo Err

        frmmain.AddLog(MsgLog.WinUsers.SaveSID(frmmain.LangID))
        If lstusers.SelectedItems.Count = 0 Then
            MsgBox(WinUsers.Messages.DialogBoxes.SelectUser(frmMain.LangID))
            Exit Sub
        End If
        Save.Title = WinUsers.Messages.DialogBoxes.SaveTitle(frmMain.LangID)
        ' The item text is offered as the default file name.
        Save.FileName = lstusers.SelectedItems(0).Text
        Save.FilterIndex = 0
        If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub

        ' For "PCNAME\Name", index 0 gives "PCNAME" and index 1 gives "Name".
        Sid.PCName = Split(lstusers.SelectedItems(0).Text, "\")(0)
        Sid.UserName = Split(lstusers.SelectedItems(0).Text, "\", , )(1)
        Sid.BinaryForm = CType(lstusers.SelectedItems(0).Tag, Byte())
        FileOpen(1, Save.FileName, OpenMode.Binary)
        FilePut(1, Sid)
        FileClose(1)

        frmmain.AddLog(MsgLog.General.Completed(frmmain.LangID))

        Exit Sub
Err:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Opens the SID manager as a modal dialog, but only for users with the SidManager permission.
    ''' </summary>
    Private Sub cmdmanageSid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdmanageSid.Click
        frmMain.AddLog(MsgLog.WinUsers.OpenSIDMan(frmMain.LangID))
        If frmMain.LoggedUser.SidManager Then
            frmsidmanager.ShowDialog()
            frmMain.AddLog(MsgLog.WinUsers.SaveSID(frmMain.LangID))
        Else
            MsgBox(WinUsers.Messages.DialogBoxes.CantUseSid(frmMain.LangID))
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from scratch, so items added by cmdload_Click are dropped.
    ''' </summary>
    Private Sub cmdupdate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdupdate.Click
        On Error GoTo err
        Dim PathParts As Object, Sequence() As Byte
        lstusers.Items.Clear()
        ' Counting and listing happen on the same key, so LastProfile indexes the last entry of
        ' ProfileKeys.
        LastProfile = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList").SubKeyCount - 1
        Dim ProfileKeys() As String = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList").GetSubKeyNames
        For cnt As Integer = 0 To LastProfile
            ' Only the last path segment is used as the name. A ProfileImagePath of
            ' "C:\Users\Name" gives the item "PCNAME\Name", with the local machine name in front.
            PathParts = Split(CType(Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList\" & ProfileKeys(cnt)).GetValue("ProfileImagePath"), String), "\")
            lstusers.Items.Add(My.Computer.Name & "\" & PathParts(UBound(PathParts)))
            ' The profile's "Sid" registry value is used as the Tag. It is the binary SID that
            ' cmdchange_Click and cmdexport_Click read back.
            lstusers.Items(lstusers.Items.Count - 1).Tag = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList\" & ProfileKeys(cnt)).GetValue("Sid")
        Next
        ReDim Sequence(-1)
        ' Runs zero times when BUILTIN is empty.
        For cnt As Integer = 0 To BUILTIN.GetUpperBound(0)
            AddBIG(cnt)
            ' ReDim without Preserve makes a new array on each pass. Each group item therefore
            ' gets its own buffer; reusing one array would leave every Tag pointing at the last
            ' SID written.
            ReDim Sequence(BUILTIN(cnt).BinaryLength - 1)
            BUILTIN(cnt).GetBinaryForm(Sequence, 0)
            lstusers.Items(lstusers.Items.Count - 1).Tag = Sequence
        Next

        ' Added users come last, each tagged with its stored Sid.
        For cnt As Integer = 0 To frmmain.AddedUsers.GetUpperBound(0)
            lstusers.Items.Add(frmmain.AddedUsers(cnt).Name).Tag = frmmain.AddedUsers(cnt).Sid
        Next
        Exit Sub
err:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    ''' <summary>
    ''' Restores UserID to the SID of the Windows identity running this process. It needs the same
    ''' ChangeWinUser permission as cmdchange_Click.
    ''' </summary>
    Private Sub cmdreset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdreset.Click
        frmmain.AddLog(MsgLog.WinUsers.Reset(frmmain.LangID))
        If Not frmMain.LoggedUser.ChangeWinUser Then
            MsgBox(WinUsers.Messages.DialogBoxes.CantChange(frmmain.LangID))
        Else
            ' Rebuilds the SID from its string form, so UserID holds a new object rather than the
            ' one returned by GetCurrent.
            frmmain.UserID = New Security.Principal.SecurityIdentifier(Security.Principal.WindowsIdentity.GetCurrent.User.Value)
            frmmain.AddLog(MsgLog.WinUsers.Resetted(frmmain.LangID) & New Security.Principal.NTAccount(Security.Principal.WindowsIdentity.GetCurrent.User.Value).Value)
            Me.Close()
        End If
    End Sub

End Class

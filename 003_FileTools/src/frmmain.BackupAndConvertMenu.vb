' Handles the main form's backup and update buttons. They build one backup file from a list file
' and a users file, split a backup back into those two files, and offer version entries in a menu
' for a detected file. Each action steps the user through the Open and Save dialogs in a fixed
' order and logs every chosen path and outcome through Msg. It stops with a cancel message as soon
' as a dialog is dismissed. File contents move as whole structures through FileGet and FilePut in
' binary mode on file number 1. The form field DataType holds the detected type of the path in
' txtpath: the update handler sets it, the unpack handler picks its structures by it, and editing
' the path disables the buttons that depend on it.
Imports Languages.FileTools.Main.MsgLog

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

#Region "Controls"
#End Region

#Region "Backup menu"

    ''' <summary>
    ''' Runs the info, details and check handlers one after another in that order, passing on the
    ''' same sender and event arguments, so a single click does all three.
    ''' </summary>
    Private Sub cmdfull_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdfull.Click
        cmdinfo_Click(sender, e)
        cmddetails_Click(sender, e)
        cmdcheck_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Builds one backup file from a list file and a users file of the same version, in a fixed
    ''' order: choose the list, choose the users file, compare versions, choose the output, then
    ''' read both inputs and write them with the current time into the backup structure for the
    ''' list's type. Cancelling any dialog logs a cancel message and leaves before anything is
    ''' written. Example: a 2.0 list and a 2.0 users file give ListVer = UserVer = "2.0", so the
    ''' List2_0 case below writes a BackUp2_0.
    ''' </summary>
    Private Sub cmdcreatebackup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdcreatebackup.Click
        Msg.AddMesage(BackUp.CreateNew(LangID), Messages.MessageTypes.Info)
        ' Both versions start as "None". A file whose type does not match any of the cases
        ' below keeps that value, which the comparison further down refuses.
        Dim List As String, Users As String, Output As String, ListVer As String = "None", UserVer As String = "None"

        ' Open and Save are form-level dialogs shared by these handlers, so title, filter and
        ' index are set again before each ShowDialog rather than relying on what an earlier call
        ' left.
        Open.Title = BackUp.SelectFile(LangID)
        Open.Filter = "FilesAndFolders Access List file|*.FFA"
        Open.FilterIndex = 0
        If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
        Else
            List = Open.FileName
            ' Maps the detected list type to a version string that is used only for the comparison
            ' below. Versions 1.0 and 1.1 take their strings from ACLFileVer and SIDLibFileVer,
            ' and the users mapping uses the same two constants, so matching versions give equal
            ' strings.
            Select Case DetectListFileVer(List)
                Case FileTypes.List1_0 : ListVer = ACLFileVer
                Case FileTypes.List1_1 : ListVer = SIDLibFileVer
                Case FileTypes.List1_2 : ListVer = "1.2"
                Case FileTypes.List2_0 : ListVer = "2.0"
            End Select
            Msg.AddMesage(BackUp.InputList(LangID) & List, Messages.MessageTypes.Notice)
            Open.Title = BackUp.SelectFile(LangID)
            Open.Filter = "FilesAndFolders Access Users file|*.FFA"
            Open.FilterIndex = 0
            If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
            Else
                Users = Open.FileName
                ' Mirrors the list mapping case for case. A file that is not a users file of one
                ' of these four versions leaves UserVer at "None".
                Select Case DetectUsersFileVer(Users)
                    Case FileTypes.UsersList1_0 : UserVer = ACLFileVer
                    Case FileTypes.UsersList1_1 : UserVer = SIDLibFileVer
                    Case FileTypes.UsersList1_2 : UserVer = "1.2"
                    Case FileTypes.UsersList2_0 : UserVer = "2.0"
                End Select
                Msg.AddMesage(BackUp.InputUsers(LangID) & Users, Messages.MessageTypes.Notice)
                ' Both files must report the same version string before anything is written,
                ' because the backup layout is chosen from the list file alone. A 1.2 list
                ' with a 1.1 users file is refused here, even though both are read with the
                ' same 1.1 structures below, and so are two files of no version found.
                If Not ListVer = UserVer Or ListVer = "None" Then
                    ' Not applies only to the equality before Or, so the test is (ListVer <>
                    ' UserVer) Or (ListVer = "None"), and either condition alone refuses the pair.
                    Msg.AddMesage(BackUp.WrongFile(LangID), Messages.MessageTypes.Error) : Exit Sub
                Else
                    Save.Title = BackUp.SelectFile(LangID)
                    Save.Filter = "FilesAndFolders Access backup file|*.FFAB"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                    Else
                        Output = Save.FileName
                        Msg.AddMesage(BackUp.Output(LangID) & Output, Messages.MessageTypes.Notice)
                        ' The list file is detected a second time here rather than reusing
                        ' ListVer. Each case reads both inputs into structures of its own version,
                        ' fills the backup and writes it.
                        Select Case DetectListFileVer(List)
                            Case FileTypes.List1_0
                                Dim List1_0 As New List1_0
                                Dim Users1_0 As New UsersList1_0
                                Dim Bak1_0 As New BackUp1_0
                                ' File number 1 is opened and closed around every single read or
                                ' write, so the next FileOpen on the same number never finds it
                                ' still open. In binary mode FileGet fills the whole structure
                                ' from the start of the file.
                                FileOpen(1, List, OpenMode.Binary)
                                FileGet(1, List1_0)
                                FileClose(1)
                                Bak1_0.List = List1_0
                                FileOpen(1, Users, OpenMode.Binary)
                                FileGet(1, Users1_0)
                                FileClose(1)
                                Bak1_0.Users = Users1_0
                                ' BakDate takes the local time at the moment of writing. The
                                ' unpack handler reads it back with the rest of the backup but
                                ' copies it into neither output file.
                                Bak1_0.BakDate = Now
                                ' Binary mode writes over the old bytes and leaves the rest, so a file
                                ' already there is deleted first and holds the new data alone.
                                IO.File.Delete(Output)
                                FileOpen(1, Output, OpenMode.Binary)
                                FilePut(1, Bak1_0)
                                FileClose(1)
                            Case FileTypes.List1_1
                                Dim List1_1 As New List1_1
                                Dim Users1_1 As New UsersList1_1
                                Dim Bak1_1 As New BackUp1_1
                                FileOpen(1, List, OpenMode.Binary)
                                FileGet(1, List1_1)
                                FileClose(1)
                                Bak1_1.List = List1_1
                                FileOpen(1, Users, OpenMode.Binary)
                                FileGet(1, Users1_1)
                                FileClose(1)
                                Bak1_1.Users = Users1_1
                                Bak1_1.BakDate = Now
                                IO.File.Delete(Output)
                                FileOpen(1, Output, OpenMode.Binary)
                                FilePut(1, Bak1_1)
                                FileClose(1)
                            ' Version 1.2 files are read and written with the 1.1 structures,
                            ' the same as 1.1 files. Only the version string recorded above
                            ' differs.
                            Case FileTypes.List1_2
                                Dim List1_1 As New List1_1
                                Dim Users1_1 As New UsersList1_1
                                Dim Bak1_1 As New BackUp1_1
                                FileOpen(1, List, OpenMode.Binary)
                                FileGet(1, List1_1)
                                FileClose(1)
                                Bak1_1.List = List1_1
                                FileOpen(1, Users, OpenMode.Binary)
                                FileGet(1, Users1_1)
                                FileClose(1)
                                Bak1_1.Users = Users1_1
                                Bak1_1.BakDate = Now
                                IO.File.Delete(Output)
                                FileOpen(1, Output, OpenMode.Binary)
                                FilePut(1, Bak1_1)
                                FileClose(1)
                            Case FileTypes.List2_0
                                Dim List2_0 As New List2_0
                                Dim Users2_0 As New UsersList2_0
                                Dim Bak2_0 As New BackUp2_0
                                FileOpen(1, List, OpenMode.Binary)
                                FileGet(1, List2_0)
                                FileClose(1)
                                Bak2_0.List = List2_0
                                FileOpen(1, Users, OpenMode.Binary)
                                FileGet(1, Users2_0)
                                FileClose(1)
                                Bak2_0.Users = Users2_0
                                Bak2_0.BakDate = Now
                                IO.File.Delete(Output)
                                FileOpen(1, Output, OpenMode.Binary)
                                FilePut(1, Bak2_0)
                                FileClose(1)
                        End Select
                        ' Logged only when every dialog was confirmed and the version check
                        ' passed, since each earlier failure exits before reaching this line.
                        Msg.AddMesage(Messges.Completed(LangID), Messages.MessageTypes.Info)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub txtpath_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtpath.TextChanged
        ' Any edit to the path disables the details and unpack buttons, so they can't act on a
        ' DataType that was detected for an earlier path.
        cmddetails.Enabled = False
        cmdunpackbackup.Enabled = False
    End Sub

    ''' <summary>
    ''' Splits the backup named in txtpath into a separate list file and users file, choosing the
    ''' structures from DataType, which must already describe that path. For a backup type it asks
    ''' for both output paths first, then reads the backup once and writes its List and Users parts,
    ''' each to its own file. List, users, ACL, library and SID types only log an error.
    ''' </summary>
    Private Sub cmdunpackbackup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdunpackbackup.Click
        Msg.AddMesage(BackUp.Input(LangID) & txtpath.Text, Messages.MessageTypes.Info)

        Select Case DataType
            ' List and users files are not backups, so each of these cases only logs that the
            ' function is unavailable and then carries on to the completed message after the
            ' Select.
            Case FileTypes.List1_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.UsersList1_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.List1_1 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.UsersList1_1 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.List1_2 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.UsersList1_2 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.List2_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.UsersList2_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            ' Both save dialogs come before the backup is opened, so a cancel at either one leaves
            ' the backup unread and no output file deleted or written.
            Case FileTypes.BackUp1_0
                Dim List1_0 As New List1_0
                Dim Users1_0 As New UsersList1_0
                Dim Bak1_0 As New BackUp1_0
                Dim Output1 As String, Output2 As String
                Save.Title = BackUp.SelectFile(LangID)
                Save.Filter = "FilesAndFolders Access list file|*.FFA"
                Save.FilterIndex = 0
                If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                Else
                    Output1 = Save.FileName
                    Msg.AddMesage(BackUp.OutputList(LangID) & Output1, Messages.MessageTypes.Notice)
                    Save.Title = BackUp.SelectFile(LangID)
                    Save.Filter = "FilesAndFolders Access users list file|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                    Else
                        Output2 = Save.FileName
                        Msg.AddMesage(BackUp.OutputUsers(LangID) & Output2, Messages.MessageTypes.Notice)
                        ' The whole backup structure is read in one FileGet and then split. The
                        ' list part is written before the users part is taken from it.
                        FileOpen(1, txtpath.Text, OpenMode.Binary)
                        FileGet(1, Bak1_0)
                        FileClose(1)
                        List1_0 = Bak1_0.List
                        ' Each output is deleted before its binary write, for the same reason as
                        ' in the backup handler: a shorter new structure would otherwise leave old
                        ' bytes at the end.
                        IO.File.Delete(Output1)
                        FileOpen(1, Output1, OpenMode.Binary)
                        FilePut(1, List1_0)
                        FileClose(1)
                        Users1_0 = Bak1_0.Users
                        IO.File.Delete(Output2)
                        FileOpen(1, Output2, OpenMode.Binary)
                        FilePut(1, Users1_0)
                        FileClose(1)
                    End If
                End If
            Case FileTypes.BackUp1_1
                Dim List1_1 As New List1_1
                Dim Users1_1 As New UsersList1_1
                Dim Bak1_1 As New BackUp1_1
                Dim Output1 As String, Output2 As String
                Save.Title = BackUp.SelectFile(LangID)
                Save.Filter = "FilesAndFolders Access list file|*.FFA"
                Save.FilterIndex = 0
                If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                Else
                    Output1 = Save.FileName
                    Msg.AddMesage(BackUp.OutputList(LangID) & Output1, Messages.MessageTypes.Notice)
                    Save.Title = BackUp.SelectFile(LangID)
                    Save.Filter = "FilesAndFolders Access users list file|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                    Else
                        Output2 = Save.FileName
                        Msg.AddMesage(BackUp.OutputUsers(LangID) & Output2, Messages.MessageTypes.Notice)
                        FileOpen(1, txtpath.Text, OpenMode.Binary)
                        FileGet(1, Bak1_1)
                        FileClose(1)
                        List1_1 = Bak1_1.List
                        IO.File.Delete(Output1)
                        FileOpen(1, Output1, OpenMode.Binary)
                        FilePut(1, List1_1)
                        FileClose(1)
                        Users1_1 = Bak1_1.Users
                        IO.File.Delete(Output2)
                        FileOpen(1, Output2, OpenMode.Binary)
                        FilePut(1, Users1_1)
                        FileClose(1)
                    End If
                End If
            ' A 1.2 backup is read into BackUp1_1 and split into the 1.1 list and users
            ' structures, matching how the create handler writes 1.2 inputs.
            Case FileTypes.BackUp1_2
                Dim List1_1 As New List1_1
                Dim Users1_1 As New UsersList1_1
                Dim Bak1_1 As New BackUp1_1
                Dim Output1 As String, Output2 As String
                Save.Title = BackUp.SelectFile(LangID)
                Save.Filter = "FilesAndFolders Access list file|*.FFA"
                Save.FilterIndex = 0
                If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                Else
                    Output1 = Save.FileName
                    Msg.AddMesage(BackUp.OutputList(LangID) & Output1, Messages.MessageTypes.Notice)
                    Save.Title = BackUp.SelectFile(LangID)
                    Save.Filter = "FilesAndFolders Access users list file|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                    Else
                        Output2 = Save.FileName
                        Msg.AddMesage(BackUp.OutputUsers(LangID) & Output2, Messages.MessageTypes.Notice)
                        FileOpen(1, txtpath.Text, OpenMode.Binary)
                        FileGet(1, Bak1_1)
                        FileClose(1)
                        List1_1 = Bak1_1.List
                        IO.File.Delete(Output1)
                        FileOpen(1, Output1, OpenMode.Binary)
                        FilePut(1, List1_1)
                        FileClose(1)
                        Users1_1 = Bak1_1.Users
                        IO.File.Delete(Output2)
                        FileOpen(1, Output2, OpenMode.Binary)
                        FilePut(1, Users1_1)
                        FileClose(1)
                    End If
                End If
            Case FileTypes.BackUp2_0
                Dim List2_0 As New List2_0
                Dim Users2_0 As New UsersList2_0
                Dim Bak2_0 As New BackUp2_0
                Dim Output1 As String, Output2 As String
                Save.Title = BackUp.SelectFile(LangID)
                Save.Filter = "FilesAndFolders Access list file|*.FFA"
                Save.FilterIndex = 0
                If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                Else
                    Output1 = Save.FileName
                    Msg.AddMesage(BackUp.OutputList(LangID) & Output1, Messages.MessageTypes.Notice)
                    Save.Title = BackUp.SelectFile(LangID)
                    Save.Filter = "FilesAndFolders Access users list file|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                        Msg.AddMesage(BackUp.Canceled(LangID), Messages.MessageTypes.Error) : Exit Sub
                    Else
                        Output2 = Save.FileName
                        Msg.AddMesage(BackUp.OutputUsers(LangID) & Output2, Messages.MessageTypes.Notice)
                        FileOpen(1, txtpath.Text, OpenMode.Binary)
                        FileGet(1, Bak2_0)
                        FileClose(1)
                        List2_0 = Bak2_0.List
                        IO.File.Delete(Output1)
                        FileOpen(1, Output1, OpenMode.Binary)
                        FilePut(1, List2_0)
                        FileClose(1)
                        Users2_0 = Bak2_0.Users
                        IO.File.Delete(Output2)
                        FileOpen(1, Output2, OpenMode.Binary)
                        FilePut(1, Users2_0)
                        FileClose(1)
                    End If
                End If
            ' These types are recognised but cannot be unpacked.
            Case FileTypes.ACL1_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.Library1_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.Library1_1 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            Case FileTypes.Sid1_0 : Msg.AddMesage(Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
            ' An Unknown type gets a not-an-FFA-file error instead of the unavailable message. A
            ' DataType that matches no case here logs only the input path and the completed
            ' message.
            Case FileTypes.Unknown : Msg.AddMesage(Errors.NotFFAFile(LangID), Messages.MessageTypes.Error)
        End Select
        ' This completed message is logged on every path that does not exit on a cancel, including
        ' the cases that only logged an error.
        Msg.AddMesage(Messges.Completed(LangID), Messages.MessageTypes.Info)
    End Sub

#End Region

#Region "Update menu"

    ''' <summary>
    ''' Detects the file in txtpath, stores its type in DataType and opens the update menu below the
    ''' button, with an entry enabled for each other version of the same kind. Example: a 1.2 users
    ''' file enables the users 1.0, 1.1 and 2.0 entries and leaves its own version's entry
    ''' unchanged. Entries are only switched on here; none are switched off.
    ''' </summary>
    Private Sub cmdupdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdupdate.Click
        ' DataType is the form field that the unpack handler also selects on, so this assignment
        ' replaces whatever type an earlier detection left there.
        DataType = DetectFile(txtpath.Text)
        Select Case DataType
            Case FileTypes.List1_0 : mnulist1_1.Enabled = True : mnulist1_2.Enabled = True : mnulist2_0.Enabled = True
            Case FileTypes.List1_1 : mnulist1_0.Enabled = True : mnulist1_2.Enabled = True : mnulist2_0.Enabled = True
            Case FileTypes.List1_2 : mnulist1_0.Enabled = True : mnulist1_1.Enabled = True : mnulist2_0.Enabled = True
            Case FileTypes.List2_0 : mnulist1_0.Enabled = True : mnulist1_1.Enabled = True : mnulist1_2.Enabled = True
            Case FileTypes.UsersList1_0 : mnuusers1_1.Enabled = True : mnuusers1_2.Enabled = True : mnuusers2_0.Enabled = True
            Case FileTypes.UsersList1_1 : mnuusers1_0.Enabled = True : mnuusers1_2.Enabled = True : mnuusers2_0.Enabled = True
            Case FileTypes.UsersList1_2 : mnuusers1_0.Enabled = True : mnuusers1_1.Enabled = True : mnuusers2_0.Enabled = True
            Case FileTypes.UsersList2_0 : mnuusers1_0.Enabled = True : mnuusers1_1.Enabled = True : mnuusers1_2.Enabled = True
            ' A 1.0 library enables only the 1.1 library entry.
            Case FileTypes.Library1_0 : mnulib1_1.Enabled = True
            ' A 1.1 library enables only the 1.0 library entry.
            Case FileTypes.Library1_1 : mnulib1_0.Enabled = True
        End Select
        ' The path box and browse button are disabled after detection, so the path can't be edited
        ' or browsed away from the file that DataType describes.
        txtpath.Enabled = False
        cmdbrowse.Enabled = False
        ' The y offset equals the button's height in the button's own coordinates, so the menu
        ' opens at the button's left edge just below it.
        mnuupdate.Show(cmdupdate, 0, cmdupdate.Height)
    End Sub

#End Region

End Class

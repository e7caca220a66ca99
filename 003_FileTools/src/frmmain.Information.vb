' Shows summary details of a chosen file when the info button is clicked, in this part of the main
' form. The handler checks that the path in txtpath exists and asks DetectFile for its format. It
' then reads the file into the matching structure with FileOpen and FileGet on file number 1. From
' that structure it logs counts, names, dates or a SID to Msg, each line prefixed with text from
' the Languages tables for LangID. It also sets which follow-up buttons are usable, and stores the
' detected format in the DataType field.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Version suffixes appended to the logged file type, "1.0" for the first generation of each
    ''' format and "1.1" for the second; the 1.2 and 2.0 cases below write their versions as
    ''' literals.
    ''' </summary>
    Private Const SIDLibFileVer As String = "1.1", ACLFileVer As String = "1.0"

    Friend WithEvents cmdinfo As System.Windows.Forms.Button
    ''' <summary>
    ''' Enabled or disabled by the info handler according to the detected format. It is left as it
    ''' was when the path does not exist.
    ''' </summary>
    Friend WithEvents cmddetails As System.Windows.Forms.Button

    ''' <summary>
    ''' Runs top to bottom: log the path, lock the inputs, detect the format, read and log, then
    ''' fall through to Finished, which unlocks the inputs. Any runtime error anywhere in between
    ''' goes to ErrorHandler and rejoins the same Finished path.
    ''' </summary>
    Private Sub cmdinfo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdinfo.Click
        ' Unstructured handling for the whole method, so a failure inside any case still reaches
        ' the code that re-enables the controls.
        On Error GoTo ErrorHandler
        ' The path is logged before it is checked, so the log shows what was attempted even when
        ' the file is missing.
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Info(LangID) & txtpath.Text, Messages.MessageTypes.Info)

        ' The path box and both buttons stay locked until Finished re-enables them, on the success
        ' and the error path alike.
        txtpath.Enabled = False
        cmdbrowse.Enabled = False
        cmdinfo.Enabled = False

        ' False for an empty path, a folder or a missing file. Only the error is logged and the
        ' button states from any earlier run are kept.
        If Not My.Computer.FileSystem.FileExists(txtpath.Text) Then
            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Errors.NoFileSelected(LangID), Messages.MessageTypes.Error)
        Else
            ' The format is decided once here and the Select below trusts it. Each case reads the
            ' file with the structure for that format, so a wrong detection shows up as a read
            ' error or odd values.
            Dim FileType As FileTypes = DetectFile(txtpath.Text)
            ' Kept in a form field so the result outlives this handler.
            DataType = FileType
            ' Details is enabled for any existing file, and the ACL, SID and unrecognised cases
            ' below turn it off again. Unpacking is off but for the backup cases.
            cmddetails.Enabled = True
            cmdunpackbackup.Enabled = False
            ' Each known case follows the same pattern: log the type and version, read the whole
            ' file into a structure, then log its contents. A FileTypes value not listed here logs
            ' nothing and leaves Details enabled.
            Select Case FileType
                Case FileTypes.List1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.List(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New List1_0
                    ' Binary mode with a structure reads its fields in order from the start of the
                    ' newly opened file. File number 1 is fixed, so it must not already be open.
                    ' If FileGet fails, FileClose on this line is skipped and the handler closes
                    ' the file instead.
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    ' The count is upper bound plus one. For example, an array with upper bound 4
                    ' logs "5", and an empty array with upper bound -1 logs "0". An array left as
                    ' Nothing throws here and is logged by the handler.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    ' Logged only for formats where Details stays enabled, pointing the user to
                    ' that button.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.List1_1
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.List(LangID) & SIDLibFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New List1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.List1_2
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.List(LangID) & "1.2", Messages.MessageTypes.Notice)
                    ' The 1.2 list is read with the List1_1 structure, so both share one layout;
                    ' only the logged version differs.
                    Dim Data As New List1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.List2_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.List(LangID) & "2.0", Messages.MessageTypes.Notice)
                    ' Version 2.0 has its own structure, but the logged fields are the same as in
                    ' the older lists.
                    Dim Data As New List2_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.UsersList1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.UsersList(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New UsersList1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    ' The user-list formats log the last user's name and then the number of
                    ' entries in Users.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.UsersList1_1
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.UsersList(LangID) & SIDLibFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New UsersList1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.UsersList1_2
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.UsersList(LangID) & "1.2", Messages.MessageTypes.Notice)
                    ' As with lists, the 1.2 user list is read with the UsersList1_1 layout.
                    Dim Data As New UsersList1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.UsersList2_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.UsersList(LangID) & "2.0", Messages.MessageTypes.Notice)
                    Dim Data As New UsersList2_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.BackUp1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.BackUp(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    ' A backup nests a file list under List and a user list under Users, so one
                    ' read yields both sets of counts logged below.
                    Dim Data As New BackUp1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    ' BakDate is turned into text with a standard conversion, so its form follows
                    ' the current culture.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.BackupDate(LangID) & CType(Data.BakDate, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.List.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.List.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.Users.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                    ' Backups are the only formats that enable unpacking. This reverses the reset
                    ' done before the Select.
                    cmdunpackbackup.Enabled = True
                Case FileTypes.BackUp1_1
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.BackUp(LangID) & SIDLibFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New BackUp1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.BackupDate(LangID) & CType(Data.BakDate, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.List.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.List.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.Users.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                    cmdunpackbackup.Enabled = True
                Case FileTypes.BackUp1_2
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.BackUp(LangID) & "1.2", Messages.MessageTypes.Notice)
                    ' The 1.2 backup is read with the BackUp1_1 layout, the same way the 1.2 list
                    ' and user list are handled.
                    Dim Data As New BackUp1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.BackupDate(LangID) & CType(Data.BakDate, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.List.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.List.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.Users.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                    cmdunpackbackup.Enabled = True
                Case FileTypes.BackUp2_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.BackUp(LangID) & "2.0", Messages.MessageTypes.Notice)
                    Dim Data As New BackUp2_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.BackupDate(LangID) & CType(Data.BakDate, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Files(LangID) & CType(Data.List.Files.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Folders(LangID) & CType(Data.List.Folders.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.LastUser(LangID) & Data.Users.LastUser.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Users(LangID) & CType(Data.Users.Users.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                    cmdunpackbackup.Enabled = True
                Case FileTypes.ACL1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.ACLList(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New ElementACL1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    ' The count of entries in RulesList follows the same upper-bound-plus-one rule
                    ' as the file counts.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.ACLItems(LangID) & CType(Data.RulesList.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    ' No Details note is logged for this format, and the button is turned off to
                    ' match.
                    cmddetails.Enabled = False
                Case FileTypes.Library1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.SidLibFile(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New Library1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    ' Library files log their name, description and creation date as text, then a
                    ' count of entries in PCs.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & Data.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & Data.Description, Messages.MessageTypes.Notice)
                    ' CreationDate is joined with & rather than CType, so it uses the implicit
                    ' string conversion.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.CreationDate(LangID) & Data.CreationDate, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.PCs(LangID) & CType(Data.PCs.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.Library1_1
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.SidLibFile(LangID) & SIDLibFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New Library1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & Data.Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & Data.Description, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.CreationDate(LangID) & Data.CreationDate, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.PCs(LangID) & CType(Data.PCs.GetUpperBound(0) + 1, String), Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Details(LangID), Messages.MessageTypes.Note)
                Case FileTypes.Sid1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileType(LangID) & Languages.FileTools.Main.MsgLog.FilesNames.SidFile(LangID) & ACLFileVer, Messages.MessageTypes.Notice)
                    Dim Data As New Sid1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary, OpenAccess.Default) : FileGet(1, Data) : FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & Data.PCName & "\" & Data.UserName, Messages.MessageTypes.Notice)
                    ' The SID is stored in binary form. SecurityIdentifier reads it from offset 0,
                    ' and Value gives the string form such as S-1-5-21-..., which is what is
                    ' logged under the SDDL label. Bytes that do not form a valid SID make the
                    ' constructor throw, which the error handler below logs.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.SDDL(LangID) & New Security.Principal.SecurityIdentifier(Data.Sid, 0).Value, Messages.MessageTypes.Notice)
                    ' A SID file has no Details step, so the button is turned off, as for ACL
                    ' files.
                    cmddetails.Enabled = False
                Case FileTypes.Unknown
                    ' No read is tried for an unrecognised file; only the error is logged.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Errors.NotFFAFile(LangID), Messages.MessageTypes.Error)
                    cmddetails.Enabled = False
            End Select
        End If

' Shared exit point for success, a missing file and, through Resume, errors. It logs completion
' and unlocks the controls.
Finished:
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Completed(LangID), Messages.MessageTypes.Info)
        cmdinfo.Enabled = True
        txtpath.Enabled = True
        cmdbrowse.Enabled = True
        ' Stops the normal path from running into ErrorHandler.
        Exit Sub
ErrorHandler:
        ' A file that fails to read, or bytes that form no SID, are logged as an error. File number
        ' 1 is closed for the next click, and the run ends as above.
        FileClose(1)
        ' Err still holds the failure here, because Resume has not yet run.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
        ' Resume clears the error state and jumps back to Finished. The completion message is
        ' therefore logged even after a failure, following the error line.
        Resume Finished
    End Sub

End Class

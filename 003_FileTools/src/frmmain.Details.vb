' Reports, in the message log, what a chosen data file holds: file and folder entries for lists,
' user permission sets for users lists, both of these for backups, and computers with their
' accounts for libraries. One click handler disables the path box and browse button. It then reads
' the file named in txtpath in binary mode as a single structure, whose type is picked only by
' DataType, and writes one Notice line per field. DataType must already describe that file,
' because nothing here checks the bytes against it. Every path, including a failed read, ends at
' the shared Finished label, which re-enables the two controls and logs completion.
Imports System.Security.Principal

Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads and prints everything in one pass inside the click event. The whole report comes from
    ''' one structure read by FileGet, and the log receives its lines in the order the loops below
    ''' visit the arrays.
    ''' </summary>
    Private Sub cmddetails_Click(sender As System.Object, e As System.EventArgs) Handles cmddetails.Click
        ' Set first, so that a failure in FileOpen, FileGet, a GetUpperBound call or a SID parse
        ' jumps to ErrorHandler instead of leaving the two controls disabled and the file open.
        On Error GoTo ErrorHandler
        ' Disabled before any read and re-enabled only at Finished, which every case and the error
        ' path reach, so the path cannot change while it is being read.
        txtpath.Enabled = False
        cmdbrowse.Enabled = False
        ' The localized Info text is joined directly to the path with no separator, so any spacing
        ' between them must come from the language string itself.
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Info(LangID) & txtpath.Text, Messages.MessageTypes.Info)

        ' Only DataType picks the structure. No header or signature is checked here, so a file of
        ' another kind is read with whatever layout DataType names. A value that matches no Case
        ' prints nothing and falls through to Finished.
        Select Case DataType
            ' List cases print two sections, files and then folders, with each entry on a single
            ' line under a localized heading.
            Case FileTypes.List1_0
                ' Declared inside each Case, so every branch has its own local of the matching
                ' structure for FileGet to fill.
                Dim x As List1_0
                ' File number 1 is fixed in every case, so it must not already be open when the
                ' button is clicked. If a later step fails, the error handler closes it so the
                ' next click can open it again.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                ' FileGet without a record number reads from the current position, which is the
                ' first byte right after FileOpen, so the structure is always taken from the start
                ' of the file.
                FileGet(1, x)
                ' Closed before any printing, so the file is released before the loops run and
                ' before any error they might raise.
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                ' Indexes run from 0 to GetUpperBound(0). An array of three entries has upper
                ' bound 2 and prints three lines; an empty array has upper bound -1 and prints
                ' only the heading. If the array field is Nothing, GetUpperBound raises an error
                ' and the handler logs it.
                For a As Integer = 0 To x.Files.GetUpperBound(0)
                    ' Each line is eight spaces of indent, then Name, Path and the adding user's
                    ' Name, with four spaces between each pair, so the columns are separated by
                    ' spacing only and not aligned.
                    Msg.AddMesage("       " & " " & x.Files(a).Name & "    " & x.Files(a).Path & "    " & x.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                ' The folder section uses exactly the same line layout as the file section, so the
                ' two can be told apart in the log only by their headings.
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Folders(a).Name & "    " & x.Folders(a).Path & "    " & x.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
            ' List1_1 is printed exactly like List1_0. Only the structure passed to FileGet
            ' differs, and that structure alone decides how the bytes are split into fields.
            Case FileTypes.List1_1
                Dim x As List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Files(a).Name & "    " & x.Files(a).Path & "    " & x.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Folders(a).Name & "    " & x.Folders(a).Path & "    " & x.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
            Case FileTypes.List1_2
                ' Version 1.2 lists are read into the List1_1 structure. This case works only while
                ' both formats share one binary layout; if 1.2 gets fields of its own, FileGet
                ' here will read them with the 1.1 layout and print misaligned values.
                Dim x As List1_1
                ' Reads from the same start position as the other cases. Any bytes a 1.2 file
                ' holds beyond the 1.1 layout are left unread and never shown.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Files(a).Name & "    " & x.Files(a).Path & "    " & x.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Folders(a).Name & "    " & x.Folders(a).Path & "    " & x.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
            ' Only the Files and Folders members of a 2.0 list are printed, in the same two
            ' sections and line layout as the 1.x lists.
            Case FileTypes.List2_0
                Dim x As List2_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Files(a).Name & "    " & x.Files(a).Path & "    " & x.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.Folders(a).Name & "    " & x.Folders(a).Path & "    " & x.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
            ' Users lists print one block per user: a name line, then one line per permission
            ' flag, ended by a '---' separator line.
            Case FileTypes.UsersList1_0
                Dim x As UsersList1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                ' Same bound rule as the lists: a Users array with upper bound 0 holds one user
                ' and prints one block, and upper bound -1 prints only the heading.
                For a As Integer = 0 To x.Users.GetUpperBound(0)
                    ' The name line is indented four spaces. The flag lines below add no indent of
                    ' their own, so any indent they show comes from the localized labels.
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users(a).Name, Messages.MessageTypes.Notice)
                    ' Each flag is shown through its ToString, appended right after its label. The
                    ' ten flags of the 1.x layouts appear in the alphabetical order of their
                    ' labels.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    ' Separator after each user's block, so consecutive users stay distinct in the
                    ' log.
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' UsersList1_1 shows the same ten flags as 1.0; the two branches differ only in the
            ' structure handed to FileGet.
            Case FileTypes.UsersList1_1
                Dim x As UsersList1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            Case FileTypes.UsersList1_2
                ' Version 1.2 users lists are read with the UsersList1_1 structure. The two versions
                ' must keep the same binary layout, and the printout shows only the 1.1 permission
                ' set.
                Dim x As UsersList1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' The 2.0 users layout prints Level first, then seventeen flags. These are the ten 1.x
            ' flags plus ChangeSettings, ChangeWinUser, PrintACL, PrintList, RAS, SeeWinUsers and
            ' SidManager, merged into the same alphabetical label order.
            Case FileTypes.UsersList2_0
                Dim x As UsersList2_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users(a).Name, Messages.MessageTypes.Notice)
                    ' Level is the only value in the block printed without a Can label, and its
                    ' ToString form is logged as it is.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Level(LangID) & x.Users(a).Level.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeSettings(LangID) & x.Users(a).ChangeSettings.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeWinUser(LangID) & x.Users(a).ChangeWinUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanPrintACL(LangID) & x.Users(a).PrintACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanPrintList(LangID) & x.Users(a).PrintList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRAS(LangID) & x.Users(a).RAS.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeWinUsers(LangID) & x.Users(a).SeeWinUsers.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanUseSidManager(LangID) & x.Users(a).SidManager.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' Backups hold a list and a users list together. x.List carries Files and Folders,
            ' x.Users carries the Users array, and they are printed in that order: files, folders,
            ' users.
            Case FileTypes.BackUp1_0
                Dim x As BackUp1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                ' The bound comes from the nested x.List, so a backup whose file array is empty
                ' prints just the Files heading and moves on to the folders.
                For a As Integer = 0 To x.List.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Files(a).Name & "    " & x.List.Files(a).Path & "    " & x.List.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Folders(a).Name & "    " & x.List.Folders(a).Path & "    " & x.List.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                ' Users of a 1.x backup get the same ten-flag block as a 1.x users list, with
                ' identical labels and separators.
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                ' In x.Users.Users, the outer member is the nested users list and the inner one is
                ' its array of users.
                For a As Integer = 0 To x.Users.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users.Users(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' BackUp1_1 prints the same three sections as BackUp1_0; only the layout FileGet uses
            ' differs.
            Case FileTypes.BackUp1_1
                Dim x As BackUp1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Files(a).Name & "    " & x.List.Files(a).Path & "    " & x.List.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Folders(a).Name & "    " & x.List.Folders(a).Path & "    " & x.List.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users.Users(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            Case FileTypes.BackUp1_2
                ' Version 1.2 backups are read with the BackUp1_1 structure. The 1.2 backup layout
                ' must stay identical to 1.1, including the nested list and users parts.
                Dim x As BackUp1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Files(a).Name & "    " & x.List.Files(a).Path & "    " & x.List.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Folders(a).Name & "    " & x.List.Folders(a).Path & "    " & x.List.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users.Users(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' The 2.0 backup pairs the list sections with the 2.0 users block, so Level and all
            ' seventeen flags appear for each user.
            Case FileTypes.BackUp2_0
                Dim x As BackUp2_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Files.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Files(a).Name & "    " & x.List.Files(a).Path & "    " & x.List.Files(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.List.Folders.GetUpperBound(0)
                    Msg.AddMesage("       " & " " & x.List.Folders(a).Name & "    " & x.List.Folders(a).Path & "    " & x.List.Folders(a).Adder.Name, Messages.MessageTypes.Notice)
                Next
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.Users.Users.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.Users.Users(a).Name, Messages.MessageTypes.Notice)
                    ' In backups, Level is read from the nested x.Users.Users entry and printed
                    ' before the flags, just as in a 2.0 users list.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Level(LangID) & x.Users.Users(a).Level.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAddItems(LangID) & x.Users.Users(a).AddItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanAutoLogIn(LangID) & x.Users.Users(a).AutoLogIn.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeOthers(LangID) & x.Users.Users(a).ChangeOther.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeSettings(LangID) & x.Users.Users(a).ChangeSettings.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanChangeWinUser(LangID) & x.Users.Users(a).ChangeWinUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanEditACL(LangID) & x.Users.Users(a).EditACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadList(LangID) & x.Users.Users(a).LoadList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanLoadUsers(LangID) & x.Users.Users(a).LoadUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanPrintACL(LangID) & x.Users.Users(a).PrintACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanPrintList(LangID) & x.Users.Users(a).PrintList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRAS(LangID) & x.Users.Users(a).RAS.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanRemoveItems(LangID) & x.Users.Users(a).RemoveItems.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveList(LangID) & x.Users.Users(a).SaveList.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSaveUsers(LangID) & x.Users.Users(a).SaveUser.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeACL(LangID) & x.Users.Users(a).SeeACL.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanSeeWinUsers(LangID) & x.Users.Users(a).SeeWinUsers.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.CanUseSidManager(LangID) & x.Users.Users(a).SidManager.ToString, Messages.MessageTypes.Notice)
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' ACL files get no printout here. The NoInfo text is logged as an Error, no file is
            ' opened, and file number 1 stays free.
            Case FileTypes.ACL1_0
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
            ' Libraries print one block per computer: name, description and user count, then a
            ' nested block per user. A '---' line closes each user and each computer.
            Case FileTypes.Library1_0
                Dim x As Library1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.PCs(LangID), Messages.MessageTypes.Notice)
                ' Outer loop over computers. A library whose PCs array has upper bound -1 prints
                ' only the PCs heading.
                For a As Integer = 0 To x.PCs.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.PCs(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & x.PCs(a).Description, Messages.MessageTypes.Notice)
                    ' The count is the upper bound plus one, which is the length of a zero-based
                    ' array. An upper bound of 2 prints 3, and an empty Users array prints 0,
                    ' after which the inner loop does not run.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.UsersPC(LangID) & (x.PCs(a).Users.GetUpperBound(0) + 1), Messages.MessageTypes.Notice)
                    ' The inner loop uses s, so the outer index a keeps pointing at the computer
                    ' whose users are being printed.
                    For s As Integer = 0 To x.PCs(a).Users.GetUpperBound(0)
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.PCs(a).Users(s).Name, Messages.MessageTypes.Notice)
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & x.PCs(a).Users(s).Description, Messages.MessageTypes.Notice)
                        ' The stored bytes are parsed as a binary SID starting at offset 0, and
                        ' Value gives its "S-1-..." string form. If the bytes are not a valid SID,
                        ' the constructor throws, and the error handler below logs it.
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.SDDL(LangID) & New SecurityIdentifier(x.PCs(a).Users(s).Sid, 0).Value, Messages.MessageTypes.Notice)
                        ' Group is printed with its Details label and no leading spaces, unlike
                        ' the name, description and SID lines just above it.
                        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Group(LangID) & x.PCs(a).Users(s).Group, Messages.MessageTypes.Notice)
                        ' Twelve spaces mark the end of a user and eight spaces the end of a
                        ' computer, so the two separator levels can be told apart in the log.
                        Msg.AddMesage("            ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' Library1_1 prints the same blocks as Library1_0, including the SID conversion; only
            ' the FileGet layout differs.
            Case FileTypes.Library1_1
                Dim x As Library1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, x)
                FileClose(1)
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.PCs(LangID), Messages.MessageTypes.Notice)
                For a As Integer = 0 To x.PCs.GetUpperBound(0)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.PCs(a).Name, Messages.MessageTypes.Notice)
                    Msg.AddMesage("    " & Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & x.PCs(a).Description, Messages.MessageTypes.Notice)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.UsersPC(LangID) & (x.PCs(a).Users.GetUpperBound(0) + 1), Messages.MessageTypes.Notice)
                    For s As Integer = 0 To x.PCs(a).Users.GetUpperBound(0)
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.Name(LangID) & x.PCs(a).Users(s).Name, Messages.MessageTypes.Notice)
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.Description(LangID) & x.PCs(a).Users(s).Description, Messages.MessageTypes.Notice)
                        ' Same SID parse as the 1.0 library. An invalid byte array here stops the
                        ' remaining output through the error handler, and the lines already logged
                        ' stay in the log.
                        Msg.AddMesage("        " & Languages.FileTools.Main.MsgLog.Messges.SDDL(LangID) & New SecurityIdentifier(x.PCs(a).Users(s).Sid, 0).Value, Messages.MessageTypes.Notice)
                        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Group(LangID) & x.PCs(a).Users(s).Group, Messages.MessageTypes.Notice)
                        Msg.AddMesage("            ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                Next
            ' A SID file logs the same NoInfo message as an ACL file and opens no file.
            Case FileTypes.Sid1_0
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
            ' Unknown logs NotFFAFile as an Error without opening the file, so the path is never
            ' read for this type.
            Case FileTypes.Unknown
                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Errors.NotFFAFile(LangID), Messages.MessageTypes.Error)
        End Select
Finished:
        ' This is reached after every case, including ACL1_0, Sid1_0, Unknown and any
        ' DataType value no Case matches, and after the error handler below.
        txtpath.Enabled = True
        ' Both controls are restored together, matching the two disabled at the start of the
        ' click.
        cmdbrowse.Enabled = True
        ' Completed is logged even when the handler has just logged an error, so it marks the end
        ' of the click rather than success.
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Completed(LangID), Messages.MessageTypes.Info)
        ' Keeps the normal path from running on into ErrorHandler, whose FileClose and Resume must
        ' run only with an error pending.
        Exit Sub
' Entered only through the On Error GoTo set at the top, whenever a statement after it raises an
' error.
ErrorHandler:
        ' A file that no longer reads with the layout of DataType, or bytes that form no SID, are
        ' logged as an error, and file number 1 is closed for the next click.
        FileClose(1)
        ' Err.Description holds the text of the error that caused the jump, such as a failed
        ' FileOpen on a path that does not exist.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
        ' Resume Finished clears the pending error and continues at the label, so the controls are
        ' re-enabled and Completed is logged after the error line.
        Resume Finished
    End Sub

End Class

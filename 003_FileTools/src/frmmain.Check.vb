' Checks a chosen data file when Check is clicked, logs each finding to Msg, and rewrites the file
' in place when a correction is made. DetectFile picks the layout. In list and backup layouts,
' each file and folder entry is checked for an existing path and for an adder name found in the
' users file; that file's folder comes from the FFAPath registry value, and its version from
' DetectUsersFileVer, both read again for each entry. Users layouts are checked for repeated
' names, and UsersList2_0 files and BackUp2_0 users also get level and password checks. The normal
' end, a Cancel answer and the error handler all lead to Finished, which re-enables the path box
' and browse button.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one whole check of the file named in txtpath. The path box and browse button are turned
    ''' off first, because txtpath.Text is used again for every rewrite below and must not change
    ''' during the run. The Check button itself stays enabled. For each item the log gets a name
    ''' line, then the results, then a separator line.
    ''' </summary>
    Private Sub cmdcheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcheck.Click
        ' Any runtime error below goes to ErrorHandler and ends the whole check, not just the
        ' current item. This includes a failed file read or write, a missing registry key, a
        ' missing users file and indexing an empty Users array.
        On Error GoTo ErrorHandler
        txtpath.Enabled = False
        cmdbrowse.Enabled = False
        ' The Info line shows the path exactly as typed, before any check. It marks where this
        ' run's messages begin in the log.
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Info(LangID) + txtpath.Text, Messages.MessageTypes.Info)
        ' FileExists is also False for an empty path, so an empty box is logged as no file
        ' selected and goes straight to Finished without detection.
        If My.Computer.FileSystem.FileExists(txtpath.Text) = False Then
            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Errors.NoFileSelected(LangID), Messages.MessageTypes.Error)
        Else
            ' Each Case below reads the whole file into the matching structure with one FileGet
            ' and checks it in memory. It writes the whole structure back only when a correction
            ' is made.
            Select Case DetectFile(txtpath.Text)
                Case FileTypes.List1_0
                    Dim file As New List1_0
                    ' problems starts True and is set to True again for each entry. Only a name
                    ' match in the users file makes it False. So an entry is reported as a problem
                    ' when its adder is missing, or when the users file version fits none of the
                    ' four branches.
                    Dim problems As Boolean = True
                    ' File number 1 is opened, read and closed before the loops start, so the same
                    ' number is free for the users file reads inside them.
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    ' GetUpperBound(0) of an empty array is -1, so a list with no file entries
                    ' goes straight to the folder header. An array that was never set makes this
                    ' call raise an error, which ends the check through ErrorHandler.
                    For i = 0 To file.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Files(i).Name, Messages.MessageTypes.Notice)
                        ' A path that is not found is only logged. Nothing in this method changes
                        ' a stored path, so the adder check below runs either way.
                        If My.Computer.FileSystem.FileExists(file.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        ' TempAdder will hold the first user of the users file, the only
                        ' replacement offered for a missing adder. It is an Object because the
                        ' user type depends on the users file version. It stays Nothing when no
                        ' branch of the Select below runs.
                        Dim TempAdder As Object = Nothing
                        ' The users file path is the FFAPath value under the current user's key
                        ' plus \Users.FFA. Subtracting FileTypes.UsersList1_0 turns the detected
                        ' type into an offset: 0 reads UsersList1_0, 1 and 2 both read
                        ' UsersList1_1, 3 reads UsersList2_0, and any other result runs no branch.
                        ' A missing key makes OpenSubKey return Nothing, and the GetValue call on
                        ' it raises an error that goes to ErrorHandler.
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            ' Offset 0, the UsersList1_0 layout: its first user is stored in
                            ' TempAdder without conversion.
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                ' Users(0) is read before the search, so an empty users array
                                ' raises an error here, even if the adder would have matched
                                ' nobody anyway.
                                TempAdder = tempfile1_0.Users(0)
                                ' Only the Name fields are compared, and the first exact match
                                ' ends the search. Example: adder X against users Y, X stops at z
                                ' = 1 with problems False. Against users Y, Z, problems stays
                                ' True.
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            ' Offset 1 reads the UsersList1_1 layout. Its first user is converted
                            ' to User1_0, the type assigned to List1_0 adders at the Yes answer
                            ' below.
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' The conversion happens when the user is stored, so TempAdder
                                ' already holds a User1_0 when the prompt appears.
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            ' Offset 2 is handled exactly like offset 1: the same UsersList1_1
                            ' structure, the same conversion and the same name search.
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            ' Offset 3 reads the UsersList2_0 layout, and its first user is
                            ' converted to User1_0 for use in this list.
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                TempAdder = CType(f.Users(0), User1_0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    ' The comparison is the same for every users layout, Name
                                    ' against Name, so users of any version can match an adder of
                                    ' this list.
                                    If file.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        ' problems is False only when the search found the adder's name. A path
                        ' that was not found does not affect this outcome.
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            ' Yes replaces this entry's adder with TempAdder and saves at once. No
                            ' leaves the entry as it is and moves on. Cancel stops the whole check
                            ' at Finished, and fixes saved for earlier entries stay in the file.
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' Only the in-memory list changes here. It reaches disk
                                    ' through the delete and FilePut that follow.
                                    file.Files(i).Adder = CType(TempAdder, User1_0)
                                    ' Binary mode writes over the old bytes and leaves the rest, so the
                                    ' file is deleted first and holds the corrected data alone.
                                    IO.File.Delete(txtpath.Text)
                                    ' FilePut writes the whole structure, including every fix made
                                    ' so far in this run. Example: three missing adders all
                                    ' answered Yes mean three rewrites, and the last one holds all
                                    ' three fixes.
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    ' Correct is logged only after FileClose returns. A failed
                                    ' write goes to ErrorHandler instead, so this message never
                                    ' appears for it.
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    ' Jumping to Finished skips all remaining files and folders,
                                    ' but the controls are still re-enabled and the completion
                                    ' message is still logged.
                                    GoTo Finished
                            End Select
                        End If
                        ' The separator ends each entry's block of messages, whether the answer
                        ' was Yes or No or no question was asked.
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    ' Folders are checked after all files, with the same steps. The differences
                    ' are that DirectoryExists tests the path and the adder comes from
                    ' file.Folders(i).
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To file.Folders.GetUpperBound(0)
                        ' problems is set again here because it still holds the result of the last
                        ' file entry.
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Folders(i).Name, Messages.MessageTypes.Notice)
                        ' DirectoryExists is False for a path that names a file, so such a folder
                        ' entry is reported as not found.
                        If My.Computer.FileSystem.DirectoryExists(file.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        ' TempAdder is declared again for each folder entry, so no user carries
                        ' over from the files loop or from an earlier folder.
                        Dim TempAdder As Object = Nothing
                        ' The registry and the users file are read again for every folder. A users
                        ' file changed while a prompt is open is therefore seen by the next entry.
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                ' As in the files loop, the first user of the users file is the
                                ' only replacement offered for this folder's adder.
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' This folder branch converts the UsersList1_1 user to User1_0 in
                                ' the same way as the files loop does.
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The UsersList2_0 user is converted to User1_0 here as well, so
                                ' every branch of this layout gives TempAdder the same type.
                                TempAdder = CType(f.Users(0), User1_0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' Only this folder's adder changes. All file entries and the
                                    ' other folders are written back unchanged with it.
                                    file.Folders(i).Adder = CType(TempAdder, User1_0)
                                    ' The rewrite goes to the path in txtpath, the same file that
                                    ' was read at the start of this case.
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    ' Cancel during the folder loop also ends at Finished. Fixes
                                    ' already saved for files or earlier folders stay on disk.
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' List1_1 gets the same checks as List1_0, but its adders are User1_1. Users from
                ' a users file are converted to that type: offsets 0 to 2 at the Yes answer,
                ' offset 3 already when stored.
                Case FileTypes.List1_1
                    Dim file As New List1_1
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To file.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                ' Unlike the List1_0 case, the user is stored as read. The
                                ' conversion to User1_1 happens only if Yes is chosen.
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' The UsersList1_1 user is stored as read, and the later CType
                                ' makes it the User1_1 needed for the adder.
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' For offset 3 the UsersList2_0 user is converted to User1_1
                                ' already here.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' TempAdder is converted to User1_1 at run time, whichever
                                    ' users file version it came from.
                                    file.Files(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    ' The whole List1_1 structure is written back, in the same
                                    ' layout it was read in.
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    ' The folder pass for List1_1 runs after the file pass and uses the same users
                    ' file handling.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To file.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' As in the file pass, the user is stored as read and converted
                                ' only when it is assigned.
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The UsersList2_0 user is converted to User1_1 when stored, as in
                                ' the file pass of this case.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' This folder's adder becomes the converted first user, and
                                    ' the whole list is saved just below.
                                    file.Folders(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' A List1_2 file is read into the List1_1 structure. It is checked, and any fix is
                ' written back, using that layout and User1_1 adders.
                Case FileTypes.List1_2
                    Dim file As New List1_1
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    ' From here on the List1_2 case follows the List1_1 file pass step for step.
                    For i = 0 To file.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        ' The users file version is detected separately from the list's version,
                        ' so a List1_2 file can be checked against users of any of the four
                        ' handled layouts.
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' Offset 3 converts the UsersList2_0 user to User1_1, which is the
                                ' adder type of the structure used for this case.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The fix is assigned to the List1_1 structure that was read,
                                    ' so the rewrite uses that layout.
                                    file.Files(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' The folder pass of List1_2 repeats the List1_1 folder pass exactly.
                    For i = 0 To file.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The user is converted to User1_1 here for offset 3, as in every
                                ' other User1_1 case.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The whole structure is saved after each accepted folder fix,
                                    ' so an early Cancel still keeps this one.
                                    file.Folders(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' The List2_0 layout holds User2_0 adders. All four users-file branches store the
                ' first user as read, and only the Yes answer converts it to User2_0.
                Case FileTypes.List2_0
                    Dim file As New List2_0
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    ' The checks and prompts match the older list layouts. Only the types that
                    ' hold entries and adders differ.
                    For i = 0 To file.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' Even a UsersList2_0 user is stored unconverted here. The CType
                                ' at the Yes answer makes it a User2_0.
                                TempAdder = f.Users(0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' TempAdder is converted to User2_0 here, whichever users file
                                    ' version it came from.
                                    file.Files(i).Adder = CType(TempAdder, User2_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    ' FilePut writes the List2_0 structure back whole, so every
                                    ' other entry is written as it was read.
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' The folder pass for List2_0 also converts the replacement to User2_0, and
                    ' only when Yes is chosen.
                    For i = 0 To file.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The folder pass stores the first UsersList2_0 user as read, just
                                ' as the file pass does.
                                TempAdder = f.Users(0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The folder's adder gets the converted user before the whole
                                    ' list is saved.
                                    file.Folders(i).Adder = CType(TempAdder, User2_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' An older users file is checked only for names used more than once. This layout
                ' is never written back.
                Case FileTypes.UsersList1_0
                    ' The users file chosen in txtpath is read here, not the one found through the
                    ' registry.
                    Dim users As New UsersList1_0
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, users)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                    ' An empty Users array has upper bound -1, so nothing is listed and only the
                    ' header is logged.
                    For i = 0 To users.Users.GetUpperBound(0)
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + users.Users(i).Name, Messages.MessageTypes.Notice)
                        Dim Problem As Boolean = False
                        ' Each user is compared with every other user. Example: names X, Y, X give
                        ' a match for index 0 at index 2 and for index 2 at index 0. Both X
                        ' entries are logged as wrong and Y as correct.
                        For j = 0 To users.Users.GetUpperBound(0)
                            ' i <> j keeps a user from matching itself. And evaluates both sides,
                            ' which makes no difference here because both are plain comparisons.
                            If i <> j And users.Users(i).Name = users.Users(j).Name Then
                                Problem = True
                                Exit For
                            End If
                        Next
                        ' A repeated name is only reported. Nothing is renamed, and the file is
                        ' left as it is.
                        If Problem Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongName(LangID), Messages.MessageTypes.Error)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.CorrectName(LangID), Messages.MessageTypes.Notice)
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' UsersList1_1 gets the same repeated-name check, and this layout is not written
                ' back either.
                Case FileTypes.UsersList1_1
                    Dim users As New UsersList1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, users)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                    ' The number of comparisons grows with the square of the number of users,
                    ' because the inner loop always covers the whole array.
                    For i = 0 To users.Users.GetUpperBound(0)
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + users.Users(i).Name, Messages.MessageTypes.Notice)
                        Dim Problem As Boolean = False
                        For j = 0 To users.Users.GetUpperBound(0)
                            If i <> j And users.Users(i).Name = users.Users(j).Name Then
                                Problem = True
                                Exit For
                            End If
                        Next
                        If Problem Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongName(LangID), Messages.MessageTypes.Error)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.CorrectName(LangID), Messages.MessageTypes.Notice)
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' A UsersList1_2 file is read with the UsersList1_1 structure and gets the same
                ' repeated-name check, with no rewrite.
                Case FileTypes.UsersList1_2
                    Dim users As New UsersList1_1
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, users)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To users.Users.GetUpperBound(0)
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + users.Users(i).Name, Messages.MessageTypes.Notice)
                        Dim Problem As Boolean = False
                        For j = 0 To users.Users.GetUpperBound(0)
                            If i <> j And users.Users(i).Name = users.Users(j).Name Then
                                Problem = True
                                Exit For
                            End If
                        Next
                        If Problem Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongName(LangID), Messages.MessageTypes.Error)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.CorrectName(LangID), Messages.MessageTypes.Notice)
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' This layout adds a level check and a password check to the repeated-name check.
                ' Each of these two checks can rewrite the file.
                Case FileTypes.UsersList2_0
                    Dim users As New UsersList2_0
                    ' One Crypt instance serves every user. Its six parameters are set again
                    ' before each Encrypt or Decrypt call, so no call relies on values left by the
                    ' call before it.
                    Dim Crypt As New Crypt
                    ' split starts as an empty array, and each Split below replaces it.
                    Dim split As String() = New String() {}
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, users)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To users.Users.GetUpperBound(0)
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + users.Users(i).Name, Messages.MessageTypes.Notice)
                        Dim Problem As Boolean = False
                        For j = 0 To users.Users.GetUpperBound(0)
                            If i <> j And users.Users(i).Name = users.Users(j).Name Then
                                Problem = True
                                Exit For
                            End If
                        Next
                        If Problem Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongName(LangID), Messages.MessageTypes.Error)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.CorrectName(LangID), Messages.MessageTypes.Notice)
                        End If
                        ' Level 0 is accepted only for the user whose name equals "Admin" by the =
                        ' operator. Any other user at level 0 is moved to level 1, and the file is
                        ' saved before the password check. Example: Admin at 0 and X at 0 means
                        ' only X is changed.
                        If users.Users(i).Level = 0 And users.Users(i).Name <> "Admin" Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.LevelWrong(LangID), Messages.MessageTypes.Error)
                            users.Users(i).Level = 1
                            ' The save writes all users, so earlier fixes in this run are written
                            ' again along with this level change.
                            IO.File.Delete(txtpath.Text)
                            FileOpen(1, txtpath.Text, OpenMode.Binary)
                            FilePut(1, users)
                            FileClose(1)
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.LevelOK(LangID), Messages.MessageTypes.Notice)
                        End If
                        ' A String compared with = to Nothing is also True for an empty string. So
                        ' a missing password and an empty one are both logged as having none and
                        ' left unchanged.
                        If users.Users(i).PWD = Nothing Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.NoPWD(LangID), Messages.MessageTypes.Notice)
                        Else
                            ' A stored password counts as encrypted only if it contains '|'. With
                            ' no '|', Split returns one piece, whose upper bound is 0.
                            split = users.Users(i).PWD.Split(CChar("|"))
                            ' Example: a value with no '|' splits into one piece. It is reported
                            ' as not encrypted, then encrypted with this user's parameters and
                            ' saved.
                            If split.GetUpperBound(0) = 0 Then
                                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.NotEncrypted(LangID), Messages.MessageTypes.Error)
                                Crypt.AValue = 1
                                Crypt.BValue = 86
                                Crypt.CValue = 15
                                ' DValue is i + 2, so it depends on the user's place in the array:
                                ' index 0 uses 2, index 3 uses 5. The same formula is used for
                                ' decrypting below, so a user moved to another index would be
                                ' processed with a different DValue.
                                Crypt.DValue = i + 2
                                Crypt.MValue = 5
                                Crypt.QValue = 4
                                ' Encrypt replaces the plain value in memory, and the rewrite that
                                ' follows puts it on disk.
                                users.Users(i).PWD = Crypt.Encrypt(users.Users(i).PWD)
                                IO.File.Delete(txtpath.Text)
                                FileOpen(1, txtpath.Text, OpenMode.Binary)
                                FilePut(1, users)
                                FileClose(1)
                                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                            Else
                                ' These are the same settings as in the branch above, so
                                ' decrypting at this index uses exactly the parameters an
                                ' encryption at this index would use.
                                Crypt.AValue = 1
                                Crypt.BValue = 86
                                Crypt.CValue = 15
                                Crypt.DValue = i + 2
                                Crypt.MValue = 5
                                Crypt.QValue = 4
                                ' One decryption is tried. If its result has no '|', the password
                                ' is logged as correct and the stored value is kept as it is.
                                split = Crypt.Decrypt(users.Users(i).PWD).Split(CChar("|"))
                                If split.GetUpperBound(0) = 0 Then
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PWDOK(LangID), Messages.MessageTypes.Notice)
                                Else
                                    ' A decrypted result that still contains '|' is reported as
                                    ' wrong and is then decrypted again by the loop below.
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongPWD(LangID), Messages.MessageTypes.Error)
                                    ' Each pass replaces PWD with its decryption and splits it
                                    ' again, and the loop stops at the first result with no '|'.
                                    ' The first pass starts from the stored value, not from the
                                    ' test result above, so that decryption is done again.
                                    Do Until split.GetUpperBound(0) = 0
                                        Crypt.AValue = 1
                                        Crypt.BValue = 86
                                        Crypt.CValue = 15
                                        Crypt.DValue = i + 2
                                        Crypt.MValue = 5
                                        Crypt.QValue = 4
                                        users.Users(i).PWD = Crypt.Decrypt(users.Users(i).PWD)
                                        split = users.Users(i).PWD.Split(CChar("|"))
                                        ' DoEvents lets the form handle pending messages on each
                                        ' pass, so the window keeps repainting while the loop
                                        ' runs.
                                        My.Application.DoEvents()
                                    Loop
                                    Crypt.AValue = 1
                                    Crypt.BValue = 86
                                    Crypt.CValue = 15
                                    Crypt.DValue = i + 2
                                    Crypt.MValue = 5
                                    Crypt.QValue = 4
                                    ' PWD now has no '|'. It is encrypted once with this user's
                                    ' parameters and then saved.
                                    users.Users(i).PWD = Crypt.Encrypt(users.Users(i).PWD)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    ' Like every save in this case, the whole users list is
                                    ' written, including the level and password fixes of earlier
                                    ' users.
                                    FilePut(1, users)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                End If
                            End If
                        End If
                        ' The separator closes the block for this user after the name, level and
                        ' password messages.
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' The embedded List of a BackUp1_0 file is checked like List1_0, with User1_0
                ' adders. A fix rewrites the whole backup, not just its list.
                Case FileTypes.BackUp1_0
                    Dim file As New BackUp1_0
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    ' file.List.Files holds the file entries of the list stored inside the backup.
                    For i = 0 To file.List.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.List.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        ' The users file for the adder check is still the one found through the
                        ' registry, not any users data in the backup.
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' UsersList1_1 users are converted to User1_0 when stored,
                                ' matching the list inside this backup.
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The UsersList2_0 user is converted to User1_0 here, so this
                                ' backup's adders keep their own type.
                                TempAdder = CType(f.Users(0), User1_0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The fix goes into the list inside the backup, and FilePut
                                    ' below writes the whole backup structure back.
                                    file.List.Files(i).Adder = CType(TempAdder, User1_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    ' FilePut writes the whole BackUp1_0 structure, so the parts
                                    ' of the backup that were not checked are written back as they
                                    ' were read.
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' Folders inside the backup's list get the same directory and adder checks as
                    ' the files.
                    For i = 0 To file.List.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.List.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = CType(tempfile1_1.Users(0), User1_0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                TempAdder = CType(f.Users(0), User1_0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The folder entry inside the backup gets the User1_0
                                    ' replacement before the whole backup is saved.
                                    file.List.Folders(i).Adder = CType(TempAdder, User1_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    ' After files and folders, FunctionNotAvailable is logged as an error for this
                    ' layout. No other part of the backup is checked.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
                ' A BackUp1_1 file's list is checked like List1_1 through file.List, with User1_1
                ' adders, and ends with the same FunctionNotAvailable message.
                Case FileTypes.BackUp1_1
                    Dim file As New BackUp1_1
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To file.List.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.List.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                ' As in List1_1, the user is stored as read, and the conversion to
                                ' User1_1 waits for the Yes answer.
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' The UsersList2_0 user is converted to User1_1 already when
                                ' stored.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The replacement is converted to User1_1, the adder type of
                                    ' this backup's list.
                                    file.List.Files(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' The folder pass mirrors the file pass, reaching the entries through
                    ' file.List.Folders.
                    For i = 0 To file.List.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.List.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The folder's adder is replaced, and the whole backup is
                                    ' rewritten below.
                                    file.List.Folders(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    ' As for BackUp1_0, only the embedded list is checked, and this error message
                    ' closes the case.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
                ' A BackUp1_2 file is read with the BackUp1_1 structure and handled exactly as
                ' that case, including the closing FunctionNotAvailable message.
                Case FileTypes.BackUp1_2
                    Dim file As New BackUp1_1
                    Dim problems As Boolean = True
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    For i = 0 To file.List.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.List.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        ' The users file version is detected afresh here, independent of the
                        ' backup's own version.
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' Offset 3 converts to User1_1, the adder type of the BackUp1_1
                                ' structure used for this case.
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The fix is saved in the BackUp1_1 layout, because that is
                                    ' the structure this file was read into.
                                    file.List.Files(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' The folder entries of the BackUp1_2 list get the same checks as in
                    ' BackUp1_1.
                    For i = 0 To file.List.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.List.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                TempAdder = CType(f.Users(0), User1_1)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' Folder fixes here are also written back in the BackUp1_1
                                    ' layout.
                                    file.List.Folders(i).Adder = CType(TempAdder, User1_1)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.FunctionNotAvailable(LangID), Messages.MessageTypes.Error)
                ' Besides its list, this layout carries its own users in file.Users. They get the
                ' level and password checks but not the repeated-name check.
                Case FileTypes.BackUp2_0
                    Dim file As New BackUp2_0
                    Dim problems As Boolean = True
                    ' This Crypt instance is used only for the embedded users, after the list
                    ' checks.
                    Dim Crypt As New Crypt
                    Dim split As String() = New String() {}
                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                    FileGet(1, file)
                    FileClose(1)
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Files(LangID), Messages.MessageTypes.Notice)
                    ' The list inside a BackUp2_0 holds User2_0 adders, handled as in the List2_0
                    ' case.
                    For i = 0 To file.List.Files.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Files(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.FileExists(file.List.Files(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                ' All four branches store the first user as read. The Yes answer
                                ' converts it to User2_0.
                                TempAdder = f.Users(0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Files(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The replacement becomes a User2_0 here, whichever users file
                                    ' it came from.
                                    file.List.Files(i).Adder = CType(TempAdder, User2_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Folders(LangID), Messages.MessageTypes.Notice)
                    ' Folder entries of the embedded list are checked next, with the same User2_0
                    ' handling.
                    For i = 0 To file.List.Folders.GetUpperBound(0)
                        problems = True
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.List.Folders(i).Name, Messages.MessageTypes.Notice)
                        If My.Computer.FileSystem.DirectoryExists(file.List.Folders(i).Path) Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PathNotFound(LangID), Messages.MessageTypes.Error)
                        End If
                        Dim TempAdder As Object = Nothing
                        Select Case DetectUsersFileVer(CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA") - FileTypes.UsersList1_0
                            Case 0
                                Dim tempfile1_0 As New UsersList1_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_0)
                                FileClose(1)
                                TempAdder = tempfile1_0.Users(0)
                                For z = 0 To tempfile1_0.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_0.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 1
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 2
                                Dim tempfile1_1 As New UsersList1_1
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, tempfile1_1)
                                FileClose(1)
                                TempAdder = tempfile1_1.Users(0)
                                For z = 0 To tempfile1_1.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = tempfile1_1.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                            Case 3
                                Dim f As New UsersList2_0
                                FileOpen(1, CType(Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath"), String) + "\Users.FFA", OpenMode.Binary)
                                FileGet(1, f)
                                FileClose(1)
                                TempAdder = f.Users(0)
                                For z = 0 To f.Users.GetUpperBound(0)
                                    If file.List.Folders(i).Adder.Name = f.Users(z).Name Then
                                        problems = False
                                        Exit For
                                    End If
                                Next
                        End Select
                        If problems = False Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserOK(LangID), Messages.MessageTypes.Notice)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.UserNotFound(LangID), Messages.MessageTypes.Error)
                            Select Case CInt(MsgBox(Languages.FileTools.Main.MsgLog.Check.ChangeUser(LangID), MsgBoxStyle.YesNoCancel Or MsgBoxStyle.Question))
                                Case MsgBoxResult.Yes
                                    ' The folder's adder is replaced, and the whole backup,
                                    ' including its users, is written back.
                                    file.List.Folders(i).Adder = CType(TempAdder, User2_0)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                Case MsgBoxResult.Cancel
                                    GoTo Finished
                            End Select
                        End If
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                    ' The embedded users come last. Each fix among them rewrites the whole backup
                    ' file, list included.
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Details.Users(LangID), Messages.MessageTypes.Notice)
                    ' The users are reached through file.Users.Users. An empty array skips
                    ' straight to the end of the case.
                    For i = 0 To file.Users.Users.GetUpperBound(0)
                        Msg.AddMesage("    " + Languages.FileTools.Main.MsgLog.Messges.Name(LangID) + file.Users.Users(i).Name, Messages.MessageTypes.Notice)
                        ' The level rule is the same as for UsersList2_0 files: only a user named
                        ' exactly "Admin" by = may keep level 0, and anyone else at 0 is moved to
                        ' 1.
                        If file.Users.Users(i).Level = 0 And file.Users.Users(i).Name <> "Admin" Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.LevelWrong(LangID), Messages.MessageTypes.Error)
                            file.Users.Users(i).Level = 1
                            ' The level fix is saved at once, before this user's password is
                            ' examined.
                            IO.File.Delete(txtpath.Text)
                            FileOpen(1, txtpath.Text, OpenMode.Binary)
                            FilePut(1, file)
                            FileClose(1)
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                        Else
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.LevelOK(LangID), Messages.MessageTypes.Notice)
                        End If
                        ' Empty and missing passwords both compare equal to Nothing, so they are
                        ' logged and left as they are.
                        If file.Users.Users(i).PWD = Nothing Then
                            Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.NoPWD(LangID), Messages.MessageTypes.Notice)
                        Else
                            ' The '|' test works as for a users file: no '|' gives one piece and
                            ' means the value is not encrypted.
                            split = file.Users.Users(i).PWD.Split(CChar("|"))
                            If split.GetUpperBound(0) = 0 Then
                                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.NotEncrypted(LangID), Messages.MessageTypes.Error)
                                Crypt.AValue = 1
                                Crypt.BValue = 86
                                Crypt.CValue = 15
                                ' DValue comes from the user's index within the backup's own users
                                ' array, starting at 2 for index 0.
                                Crypt.DValue = i + 2
                                Crypt.MValue = 5
                                Crypt.QValue = 4
                                ' The plain password is encrypted in the backup's in-memory copy
                                ' and saved with the whole backup.
                                file.Users.Users(i).PWD = Crypt.Encrypt(file.Users.Users(i).PWD)
                                IO.File.Delete(txtpath.Text)
                                FileOpen(1, txtpath.Text, OpenMode.Binary)
                                FilePut(1, file)
                                FileClose(1)
                                Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                            Else
                                Crypt.AValue = 1
                                Crypt.BValue = 86
                                Crypt.CValue = 15
                                Crypt.DValue = i + 2
                                Crypt.MValue = 5
                                Crypt.QValue = 4
                                ' One decryption whose result has no '|' marks the password as
                                ' correct, and nothing is written.
                                split = Crypt.Decrypt(file.Users.Users(i).PWD).Split(CChar("|"))
                                If split.GetUpperBound(0) = 0 Then
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.PWDOK(LangID), Messages.MessageTypes.Notice)
                                Else
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.WrongPWD(LangID), Messages.MessageTypes.Error)
                                    ' The loop decrypts the stored value again and again until a
                                    ' result has no '|', keeping each result in PWD.
                                    Do Until split.GetUpperBound(0) = 0
                                        Crypt.AValue = 1
                                        Crypt.BValue = 86
                                        Crypt.CValue = 15
                                        Crypt.DValue = i + 2
                                        Crypt.MValue = 5
                                        Crypt.QValue = 4
                                        file.Users.Users(i).PWD = Crypt.Decrypt(file.Users.Users(i).PWD)
                                        split = file.Users.Users(i).PWD.Split(CChar("|"))
                                        ' DoEvents keeps the window responsive while the loop
                                        ' runs.
                                        My.Application.DoEvents()
                                    Loop
                                    Crypt.AValue = 1
                                    Crypt.BValue = 86
                                    Crypt.CValue = 15
                                    Crypt.DValue = i + 2
                                    Crypt.MValue = 5
                                    Crypt.QValue = 4
                                    ' The final value is encrypted once with this user's settings,
                                    ' then the backup is rewritten.
                                    file.Users.Users(i).PWD = Crypt.Encrypt(file.Users.Users(i).PWD)
                                    IO.File.Delete(txtpath.Text)
                                    FileOpen(1, txtpath.Text, OpenMode.Binary)
                                    FilePut(1, file)
                                    FileClose(1)
                                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Check.Correct(LangID), Messages.MessageTypes.Info)
                                End If
                            End If
                        End If
                        ' The separator ends this user's block after the level and password
                        ' messages.
                        Msg.AddMesage("        ---", Messages.MessageTypes.Notice)
                    Next
                ' ACL, library and Sid files are recognized but have no checks. Only NoInfo is
                ' logged, as an error.
                Case FileTypes.ACL1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
                Case FileTypes.Library1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
                Case FileTypes.Library1_1
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
                Case FileTypes.Sid1_0
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.NoInfo(LangID), Messages.MessageTypes.Error)
                ' An unrecognized file gets only the NotFFAFile error. It is never read.
                Case FileTypes.Unknown
                    Msg.AddMesage(Languages.FileTools.Main.MsgLog.Errors.NotFFAFile(LangID), Messages.MessageTypes.Error)
            End Select
        End If
' Reached after the normal end, a Cancel answer, and ErrorHandler's Resume. It re-enables the path
' box and browse button and logs completion, so the form can be used again after any of these.
Finished:
        txtpath.Enabled = True
        cmdbrowse.Enabled = True
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Completed(LangID), Messages.MessageTypes.Info)
        ' Exit Sub keeps the normal path from running on into ErrorHandler.
        Exit Sub
' Entered only through On Error GoTo. Err still describes the statement that failed.
ErrorHandler:
        ' A file that fails to read or write is logged as an error, and file number 1 is closed for
        ' the next click.
        FileClose(1)
        ' Err.Description is the runtime's own message text and is logged as it is, not through
        ' the language tables.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
        ' Resume Finished clears the error and continues at Finished. One failure ends the rest of
        ' the check but leaves the form ready for another run.
        Resume Finished
    End Sub
End Class

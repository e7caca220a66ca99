' Converts access-list, users-list and library files between their format versions, one menu
' handler per target version. Each handler reads the file named in txtpath through file number 1,
' using the layout that the DataType selects. It copies the fields into the target structure,
' filling rights the source lacks with fixed values and, where 2.0 is involved, passing passwords
' through Crypt keyed by entry position. The handler then writes the result to OutputPath and
' raises UpdateCompleted. OutputPath comes from the Save dialog unless cmdlineUpdate is set, and
' any error is sent to Msg after file number 1 is closed.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

#Region "Update History"

    ''' <summary>
    ''' Builds a 2.0 access list from a 1.0, 1.1 or 1.2 source, rebuilding Files and then Folders
    ''' entry by entry. A DataType outside these three falls through the Select with nothing
    ''' written, yet UpdateCompleted is still raised below.
    ''' </summary>
    Sub mnulist2_0_Click(sender As Object, e As System.EventArgs) Handles mnulist2_0.Click
        ' Any failure while reading, converting or writing jumps to ErrorHandler. For example, a
        ' source whose Files array is Nothing fails at GetUpperBound before anything is written.
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.List1_0
                Dim FData As New List1_0
                Dim NewData As New List2_0
                ' In Binary mode FileGet fills FData field by field in the layout of the structure
                ' passed, so the file's real layout must match the DataType that chose this case.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ' Sizing to the source's upper bound keeps the element count. An empty source
                ' array has upper bound -1, which gives a zero-length array, so the loops below
                ' run no times.
                ReDim NewData.Files(FData.Files.GetUpperBound(0))
                ReDim NewData.Folders(FData.Folders.GetUpperBound(0))
                NewData.FileVersion = "2.0"
                ' Each right is assigned by name rather than copying Adder whole, so the 2.0 entry
                ' takes only the rights the old layout holds and the others are set explicitly in
                ' between.
                For i As Integer = 0 To FData.Files.GetUpperBound(0)
                    NewData.Files(i).Name = FData.Files(i).Name
                    NewData.Files(i).Path = FData.Files(i).Path
                    NewData.Files(i).Adder.AddItems = FData.Files(i).Adder.AddItems
                    NewData.Files(i).Adder.AutoLogIn = FData.Files(i).Adder.AutoLogIn
                    NewData.Files(i).Adder.ChangeOther = FData.Files(i).Adder.ChangeOther

                    ' Rights with no counterpart in the source start switched off.
                    NewData.Files(i).Adder.ChangeSettings = False
                    NewData.Files(i).Adder.ChangeWinUser = False

                    NewData.Files(i).Adder.EditACL = FData.Files(i).Adder.EditACL

                    ' Every converted file and folder entry gets level 1, whatever its Adder name.
                    ' Unlike the users 2.0 conversion, no name here earns level 0.
                    NewData.Files(i).Adder.Level = 1S

                    NewData.Files(i).Adder.LoadList = FData.Files(i).Adder.LoadList
                    NewData.Files(i).Adder.LoadUser = FData.Files(i).Adder.LoadUser
                    NewData.Files(i).Adder.Name = FData.Files(i).Adder.Name

                    NewData.Files(i).Adder.PrintACL = False
                    NewData.Files(i).Adder.PrintList = False

                    ' A fresh Crypt is set up for each entry. Only DValue varies, and it follows
                    ' the position: entry 0 uses 2 and entry 5 uses 7, while the other five values
                    ' match every other Crypt use in the class.
                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    ' The stored password is whatever Encrypt returns for the source value under
                    ' this entry's settings. Moving entries to other positions afterwards would
                    ' pair them with a different DValue.
                    NewData.Files(i).Adder.PWD = C.Encrypt(FData.Files(i).Adder.PWD)

                    NewData.Files(i).Adder.RAS = False
                    NewData.Files(i).Adder.RemoveItems = FData.Files(i).Adder.RemoveItems
                    NewData.Files(i).Adder.SaveList = FData.Files(i).Adder.SaveList
                    NewData.Files(i).Adder.SaveUser = FData.Files(i).Adder.SaveUser
                    NewData.Files(i).Adder.SeeACL = FData.Files(i).Adder.SeeACL

                    NewData.Files(i).Adder.SeeWinUsers = False
                    NewData.Files(i).Adder.SidManager = False
                Next
                ' Folders are mapped exactly like Files but with their own index, so folder 0 is
                ' also encrypted with DValue 2.
                For i As Integer = 0 To FData.Folders.GetUpperBound(0)
                    NewData.Folders(i).Name = FData.Folders(i).Name
                    NewData.Folders(i).Path = FData.Folders(i).Path
                    NewData.Folders(i).Adder.AddItems = FData.Folders(i).Adder.AddItems
                    NewData.Folders(i).Adder.AutoLogIn = FData.Folders(i).Adder.AutoLogIn
                    NewData.Folders(i).Adder.ChangeOther = FData.Folders(i).Adder.ChangeOther

                    NewData.Folders(i).Adder.ChangeSettings = False
                    NewData.Folders(i).Adder.ChangeWinUser = False

                    NewData.Folders(i).Adder.EditACL = FData.Folders(i).Adder.EditACL

                    NewData.Folders(i).Adder.Level = 1S

                    NewData.Folders(i).Adder.LoadList = FData.Folders(i).Adder.LoadList
                    NewData.Folders(i).Adder.LoadUser = FData.Folders(i).Adder.LoadUser
                    NewData.Folders(i).Adder.Name = FData.Folders(i).Adder.Name

                    NewData.Folders(i).Adder.PrintACL = False
                    NewData.Folders(i).Adder.PrintList = False

                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    NewData.Folders(i).Adder.PWD = C.Encrypt(FData.Folders(i).Adder.PWD)

                    NewData.Folders(i).Adder.RAS = False
                    NewData.Folders(i).Adder.RemoveItems = FData.Folders(i).Adder.RemoveItems
                    NewData.Folders(i).Adder.SaveList = FData.Folders(i).Adder.SaveList
                    NewData.Folders(i).Adder.SaveUser = FData.Folders(i).Adder.SaveUser
                    NewData.Folders(i).Adder.SeeACL = FData.Folders(i).Adder.SeeACL

                    NewData.Folders(i).Adder.SeeWinUsers = False
                    NewData.Folders(i).Adder.SidManager = False
                Next
                ' With cmdlineUpdate True the dialog is skipped, so OutputPath must already hold
                ' the target path; otherwise the dialog sets it.
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    ' Cancel leaves the method before anything is deleted or written, and
                    ' UpdateCompleted is not raised on this path.
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                ' Binary mode writes over the old bytes and leaves the rest, so a file already there is
                ' deleted first and the output holds the new data alone.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                ' FilePut writes the whole structure, arrays included, at the start of the newly
                ' created file.
                FilePut(1, NewData)
                FileClose(1)
            ' Same field mapping as the 1.0 case, with the source read in the List1_1 layout.
            Case FileTypes.List1_1
                Dim FData As New List1_1
                Dim NewData As New List2_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ReDim NewData.Files(FData.Files.GetUpperBound(0))
                ReDim NewData.Folders(FData.Folders.GetUpperBound(0))
                NewData.FileVersion = "2.0"
                For i As Integer = 0 To FData.Files.GetUpperBound(0)
                    NewData.Files(i).Name = FData.Files(i).Name
                    NewData.Files(i).Path = FData.Files(i).Path
                    NewData.Files(i).Adder.AddItems = FData.Files(i).Adder.AddItems
                    NewData.Files(i).Adder.AutoLogIn = FData.Files(i).Adder.AutoLogIn
                    NewData.Files(i).Adder.ChangeOther = FData.Files(i).Adder.ChangeOther

                    NewData.Files(i).Adder.ChangeSettings = False
                    NewData.Files(i).Adder.ChangeWinUser = False

                    NewData.Files(i).Adder.EditACL = FData.Files(i).Adder.EditACL

                    NewData.Files(i).Adder.Level = 1S

                    NewData.Files(i).Adder.LoadList = FData.Files(i).Adder.LoadList
                    NewData.Files(i).Adder.LoadUser = FData.Files(i).Adder.LoadUser
                    NewData.Files(i).Adder.Name = FData.Files(i).Adder.Name

                    NewData.Files(i).Adder.PrintACL = False
                    NewData.Files(i).Adder.PrintList = False

                    ' Same per-entry settings as above, with DValue = i + 2.
                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    NewData.Files(i).Adder.PWD = C.Encrypt(FData.Files(i).Adder.PWD)

                    NewData.Files(i).Adder.RAS = False
                    NewData.Files(i).Adder.RemoveItems = FData.Files(i).Adder.RemoveItems
                    NewData.Files(i).Adder.SaveList = FData.Files(i).Adder.SaveList
                    NewData.Files(i).Adder.SaveUser = FData.Files(i).Adder.SaveUser
                    NewData.Files(i).Adder.SeeACL = FData.Files(i).Adder.SeeACL

                    NewData.Files(i).Adder.SeeWinUsers = False
                    NewData.Files(i).Adder.SidManager = False
                Next
                ' Folders follow the same mapping as Files.
                For i As Integer = 0 To FData.Folders.GetUpperBound(0)
                    NewData.Folders(i).Name = FData.Folders(i).Name
                    NewData.Folders(i).Path = FData.Folders(i).Path
                    NewData.Folders(i).Adder.AddItems = FData.Folders(i).Adder.AddItems
                    NewData.Folders(i).Adder.AutoLogIn = FData.Folders(i).Adder.AutoLogIn
                    NewData.Folders(i).Adder.ChangeOther = FData.Folders(i).Adder.ChangeOther

                    NewData.Folders(i).Adder.ChangeSettings = False
                    NewData.Folders(i).Adder.ChangeWinUser = False

                    NewData.Folders(i).Adder.EditACL = FData.Folders(i).Adder.EditACL

                    NewData.Folders(i).Adder.Level = 1S

                    NewData.Folders(i).Adder.LoadList = FData.Folders(i).Adder.LoadList
                    NewData.Folders(i).Adder.LoadUser = FData.Folders(i).Adder.LoadUser
                    NewData.Folders(i).Adder.Name = FData.Folders(i).Adder.Name

                    NewData.Folders(i).Adder.PrintACL = False
                    NewData.Folders(i).Adder.PrintList = False

                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    NewData.Folders(i).Adder.PWD = C.Encrypt(FData.Folders(i).Adder.PWD)

                    NewData.Folders(i).Adder.RAS = False
                    NewData.Folders(i).Adder.RemoveItems = FData.Folders(i).Adder.RemoveItems
                    NewData.Folders(i).Adder.SaveList = FData.Folders(i).Adder.SaveList
                    NewData.Folders(i).Adder.SaveUser = FData.Folders(i).Adder.SaveUser
                    NewData.Folders(i).Adder.SeeACL = FData.Folders(i).Adder.SeeACL

                    NewData.Folders(i).Adder.SeeWinUsers = False
                    NewData.Folders(i).Adder.SidManager = False
                Next
                ' Output path selection as in the 1.0 case.
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                ' File.Delete raises no error when no file exists yet, so a first-time output path
                ' works.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, NewData)
                FileClose(1)
            ' A 1.2 list is read with the List1_1 layout, and the mapping that follows is
            ' identical to the 1.1 case.
            Case FileTypes.List1_2
                Dim FData As New List1_1
                Dim NewData As New List2_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ReDim NewData.Files(FData.Files.GetUpperBound(0))
                ReDim NewData.Folders(FData.Folders.GetUpperBound(0))
                NewData.FileVersion = "2.0"
                For i As Integer = 0 To FData.Files.GetUpperBound(0)
                    NewData.Files(i).Name = FData.Files(i).Name
                    NewData.Files(i).Path = FData.Files(i).Path
                    NewData.Files(i).Adder.AddItems = FData.Files(i).Adder.AddItems
                    NewData.Files(i).Adder.AutoLogIn = FData.Files(i).Adder.AutoLogIn
                    NewData.Files(i).Adder.ChangeOther = FData.Files(i).Adder.ChangeOther

                    NewData.Files(i).Adder.ChangeSettings = False
                    NewData.Files(i).Adder.ChangeWinUser = False

                    NewData.Files(i).Adder.EditACL = FData.Files(i).Adder.EditACL

                    NewData.Files(i).Adder.Level = 1S

                    NewData.Files(i).Adder.LoadList = FData.Files(i).Adder.LoadList
                    NewData.Files(i).Adder.LoadUser = FData.Files(i).Adder.LoadUser
                    NewData.Files(i).Adder.Name = FData.Files(i).Adder.Name

                    NewData.Files(i).Adder.PrintACL = False
                    NewData.Files(i).Adder.PrintList = False

                    ' Per-entry Crypt settings as above.
                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    NewData.Files(i).Adder.PWD = C.Encrypt(FData.Files(i).Adder.PWD)

                    NewData.Files(i).Adder.RAS = False
                    NewData.Files(i).Adder.RemoveItems = FData.Files(i).Adder.RemoveItems
                    NewData.Files(i).Adder.SaveList = FData.Files(i).Adder.SaveList
                    NewData.Files(i).Adder.SaveUser = FData.Files(i).Adder.SaveUser
                    NewData.Files(i).Adder.SeeACL = FData.Files(i).Adder.SeeACL

                    NewData.Files(i).Adder.SeeWinUsers = False
                    NewData.Files(i).Adder.SidManager = False
                Next
                For i As Integer = 0 To FData.Folders.GetUpperBound(0)
                    NewData.Folders(i).Name = FData.Folders(i).Name
                    NewData.Folders(i).Path = FData.Folders(i).Path
                    NewData.Folders(i).Adder.AddItems = FData.Folders(i).Adder.AddItems
                    NewData.Folders(i).Adder.AutoLogIn = FData.Folders(i).Adder.AutoLogIn
                    NewData.Folders(i).Adder.ChangeOther = FData.Folders(i).Adder.ChangeOther

                    NewData.Folders(i).Adder.ChangeSettings = False
                    NewData.Folders(i).Adder.ChangeWinUser = False

                    NewData.Folders(i).Adder.EditACL = FData.Folders(i).Adder.EditACL

                    NewData.Folders(i).Adder.Level = 1S

                    NewData.Folders(i).Adder.LoadList = FData.Folders(i).Adder.LoadList
                    NewData.Folders(i).Adder.LoadUser = FData.Folders(i).Adder.LoadUser
                    NewData.Folders(i).Adder.Name = FData.Folders(i).Adder.Name

                    NewData.Folders(i).Adder.PrintACL = False
                    NewData.Folders(i).Adder.PrintList = False

                    ' Folder passwords use the same position-based DValue as file passwords.
                    Dim C As New Crypt
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    NewData.Folders(i).Adder.PWD = C.Encrypt(FData.Folders(i).Adder.PWD)

                    NewData.Folders(i).Adder.RAS = False
                    NewData.Folders(i).Adder.RemoveItems = FData.Folders(i).Adder.RemoveItems
                    NewData.Folders(i).Adder.SaveList = FData.Folders(i).Adder.SaveList
                    NewData.Folders(i).Adder.SaveUser = FData.Folders(i).Adder.SaveUser
                    NewData.Folders(i).Adder.SeeACL = FData.Folders(i).Adder.SeeACL

                    NewData.Folders(i).Adder.SeeWinUsers = False
                    NewData.Folders(i).Adder.SidManager = False
                Next
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, NewData)
                FileClose(1)
        End Select

        ' Reached after a case finishes its write, or straight away when DataType matches no case.
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        ' A file that fails to read or write is logged as an error, and file number 1 is closed for
        ' the next conversion.
        FileClose(1)
        ' The error text goes to the message list, and UpdateCompleted is not raised after a
        ' failure.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

#End Region

#Region "Users List"

    ''' <summary>
    ''' Writes a users list in the 1.0 layout from a 1.1, 1.2 or 2.0 source. Only the twelve fields
    ''' the 1.0 layout holds are copied, after which entry 0 is overwritten with the Admin settings
    ''' and LastUser is matched by name.
    ''' </summary>
    Private Sub mnuusers1_0_Click(sender As System.Object, e As System.EventArgs) Handles mnuusers1_0.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.UsersList1_1
                Dim FData1_1 As New UsersList1_1
                Dim FData1_0 As New UsersList1_0

                ' As with the access list, a 1.2 source is read in the UsersList1_1 layout here
                ' and in the next case.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData1_1)
                FileClose(1)

                ' Same count as the source. An empty Users array makes the Users(0) writes below
                ' fail and go to ErrorHandler.
                ReDim FData1_0.Users(FData1_1.Users.GetUpperBound(0))
                For i As Integer = 0 To FData1_1.Users.GetUpperBound(0)
                    FData1_0.Users(i).AddItems = FData1_1.Users(i).AddItems
                    FData1_0.Users(i).AutoLogIn = FData1_1.Users(i).AutoLogIn
                    FData1_0.Users(i).ChangeOther = FData1_1.Users(i).ChangeOther
                    FData1_0.Users(i).EditACL = FData1_1.Users(i).EditACL
                    FData1_0.Users(i).LoadList = FData1_1.Users(i).LoadList
                    FData1_0.Users(i).LoadUser = FData1_1.Users(i).LoadUser
                    FData1_0.Users(i).Name = FData1_1.Users(i).Name
                    ' The password is copied unchanged, with no Crypt step, because both layouts
                    ' here hold it the same way.
                    FData1_0.Users(i).PWD = FData1_1.Users(i).PWD
                    FData1_0.Users(i).RemoveItems = FData1_1.Users(i).RemoveItems
                    FData1_0.Users(i).SaveList = FData1_1.Users(i).SaveList
                    FData1_0.Users(i).SaveUser = FData1_1.Users(i).SaveUser
                    FData1_0.Users(i).SeeACL = FData1_1.Users(i).SeeACL
                Next
                ' The first user is the Admin, with the Admin's rights and its own password.
                FData1_0.Users(0).AddItems = True
                ' Whatever user sat at index 0, its name becomes Admin and these rights replace
                ' its own. A different user stored first therefore disappears under the Admin
                ' entry.
                FData1_0.Users(0).AutoLogIn = False
                FData1_0.Users(0).EditACL = True
                FData1_0.Users(0).LoadList = True
                FData1_0.Users(0).Name = "Admin"
                FData1_0.Users(0).RemoveItems = True
                FData1_0.Users(0).SaveList = True
                FData1_0.Users(0).SeeACL = True
                FData1_0.Users(0).LoadUser = True
                FData1_0.Users(0).SaveUser = True
                FData1_0.Users(0).ChangeOther = False

                ' FindLast is the first index whose name equals the stored LastUser name, and
                ' stays 0 when none matches. With users Admin, Ann, Bob, a LastUser of Bob gives
                ' 2, while an unknown name gives 0.
                Dim FindLast As Integer = 0
                For i As Integer = 0 To FData1_1.Users.GetUpperBound(0)
                    If FData1_1.LastUser.Name = FData1_1.Users(i).Name Then
                        FindLast = i
                        Exit For
                    End If
                Next
                ' LastUser is copied from the converted array after the Admin overwrite, so a
                ' result of 0 makes LastUser the Admin entry.
                FData1_0.LastUser = FData1_0.Users(FindLast)
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    ' Cancel exits without writing and without raising UpdateCompleted.
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                ' The existing target file is removed before the Binary write.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, FData1_0)
                FileClose(1)
            ' Identical to the 1.1 case.
            Case FileTypes.UsersList1_2
                Dim FData1_1 As New UsersList1_1
                Dim FData1_0 As New UsersList1_0

                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData1_1)
                FileClose(1)

                ReDim FData1_0.Users(FData1_1.Users.GetUpperBound(0))
                For i As Integer = 0 To FData1_1.Users.GetUpperBound(0)
                    FData1_0.Users(i).AddItems = FData1_1.Users(i).AddItems
                    FData1_0.Users(i).AutoLogIn = FData1_1.Users(i).AutoLogIn
                    FData1_0.Users(i).ChangeOther = FData1_1.Users(i).ChangeOther
                    FData1_0.Users(i).EditACL = FData1_1.Users(i).EditACL
                    FData1_0.Users(i).LoadList = FData1_1.Users(i).LoadList
                    FData1_0.Users(i).LoadUser = FData1_1.Users(i).LoadUser
                    FData1_0.Users(i).Name = FData1_1.Users(i).Name
                    FData1_0.Users(i).PWD = FData1_1.Users(i).PWD
                    FData1_0.Users(i).RemoveItems = FData1_1.Users(i).RemoveItems
                    FData1_0.Users(i).SaveList = FData1_1.Users(i).SaveList
                    FData1_0.Users(i).SaveUser = FData1_1.Users(i).SaveUser
                    FData1_0.Users(i).SeeACL = FData1_1.Users(i).SeeACL
                Next
                FData1_0.Users(0).AddItems = True
                FData1_0.Users(0).AutoLogIn = False
                FData1_0.Users(0).EditACL = True
                FData1_0.Users(0).LoadList = True
                FData1_0.Users(0).Name = "Admin"
                FData1_0.Users(0).RemoveItems = True
                FData1_0.Users(0).SaveList = True
                FData1_0.Users(0).SeeACL = True
                FData1_0.Users(0).LoadUser = True
                FData1_0.Users(0).SaveUser = True
                FData1_0.Users(0).ChangeOther = False

                ' Same LastUser search as the 1.1 case.
                Dim FindLast As Integer = 0
                For i As Integer = 0 To FData1_1.Users.GetUpperBound(0)
                    If FData1_1.LastUser.Name = FData1_1.Users(i).Name Then
                        FindLast = i
                        Exit For
                    End If
                Next
                FData1_0.LastUser = FData1_0.Users(FindLast)
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, FData1_0)
                FileClose(1)
            ' A 2.0 source also carries encrypted passwords, which must be decrypted for the 1.0
            ' layout.
            Case FileTypes.UsersList2_0
                Dim FData2_0 As New UsersList2_0
                Dim FData1_0 As New UsersList1_0

                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData2_0)
                FileClose(1)

                ReDim FData1_0.Users(FData2_0.Users.GetUpperBound(0))
                ' One Crypt serves every user, and DValue is reset inside the loop before each
                ' Decrypt.
                Dim C As New Crypt
                For i As Integer = 0 To FData2_0.Users.GetUpperBound(0)
                    FData1_0.Users(i).AddItems = FData2_0.Users(i).AddItems
                    FData1_0.Users(i).AutoLogIn = FData2_0.Users(i).AutoLogIn
                    FData1_0.Users(i).ChangeOther = FData2_0.Users(i).ChangeOther
                    FData1_0.Users(i).EditACL = FData2_0.Users(i).EditACL
                    FData1_0.Users(i).LoadList = FData2_0.Users(i).LoadList
                    FData1_0.Users(i).LoadUser = FData2_0.Users(i).LoadUser
                    FData1_0.Users(i).Name = FData2_0.Users(i).Name
                    C.AValue = 1
                    C.BValue = 86
                    C.CValue = 15
                    ' User 0 decrypts with DValue 2 and user 3 with 5, the same position-based
                    ' settings the 2.0 writers use, so each password is read back with the
                    ' settings it was written with.
                    C.DValue = i + 2
                    C.MValue = 5
                    C.QValue = 4
                    FData1_0.Users(i).PWD = C.Decrypt(FData2_0.Users(i).PWD)
                    FData1_0.Users(i).RemoveItems = FData2_0.Users(i).RemoveItems
                    FData1_0.Users(i).SaveList = FData2_0.Users(i).SaveList
                    FData1_0.Users(i).SaveUser = FData2_0.Users(i).SaveUser
                    FData1_0.Users(i).SeeACL = FData2_0.Users(i).SeeACL
                Next
                ' Admin overwrite as in the other cases, keeping entry 0's decrypted password.
                FData1_0.Users(0).AddItems = True
                FData1_0.Users(0).AutoLogIn = False
                FData1_0.Users(0).EditACL = True
                FData1_0.Users(0).LoadList = True
                FData1_0.Users(0).Name = "Admin"
                FData1_0.Users(0).RemoveItems = True
                FData1_0.Users(0).SaveList = True
                FData1_0.Users(0).SeeACL = True
                FData1_0.Users(0).LoadUser = True
                FData1_0.Users(0).SaveUser = True
                FData1_0.Users(0).ChangeOther = False

                Dim FindLast As Integer = 0
                ' The search compares names from the 2.0 source, while the entry taken comes from
                ' the converted array.
                For i As Integer = 0 To FData2_0.Users.GetUpperBound(0)
                    If FData2_0.LastUser.Name = FData2_0.Users(i).Name Then
                        FindLast = i
                        Exit For
                    End If
                Next
                FData1_0.LastUser = FData1_0.Users(FindLast)
                If cmdlineUpdate = False Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If

                ' The output path comes either from the dialog above or from the command line.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, FData1_0)
                FileClose(1)
        End Select

        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Re-saves any users list as 1.1, stamping FileVersion with SIDLibFileVer. When DataType is no
    ''' users list, ReadUsers1_1 leaves Users as Nothing, so nothing is written, but UpdateCompleted
    ''' is still raised.
    ''' </summary>
    Private Sub mnuusers1_1_Click(sender As System.Object, e As System.EventArgs) Handles mnuusers1_1.Click
        On Error GoTo ErrorHandler
        Dim NewData As UsersList1_1 = ReadUsers1_1()
        If Not IsNothing(NewData.Users) Then
            NewData.FileVersion = SIDLibFileVer
            ' If the dialog is cancelled, only SaveUpdate returns early, so the event below still
            ' fires.
            SaveUpdate(NewData, "FilesAndFolders Access list|*.FFA")
        End If
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Same as the 1.1 handler but stamps "1.2". A 1.1 or 1.2 source is read directly in the 1.1
    ''' layout, so only the version string changes.
    ''' </summary>
    Private Sub mnuusers1_2_Click(sender As System.Object, e As System.EventArgs) Handles mnuusers1_2.Click
        On Error GoTo ErrorHandler
        Dim NewData As UsersList1_1 = ReadUsers1_1()
        If Not IsNothing(NewData.Users) Then
            NewData.FileVersion = "1.2"
            SaveUpdate(NewData, "FilesAndFolders Access list|*.FFA")
        End If
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Users list 1.0, 1.1 or 1.2 -> 2.0. The seven newer rights are off, the passwords are
    ''' encrypted as Files &amp; Folders Access expects, and only Admin keeps level 0.
    ''' </summary>
    Sub mnuusers2_0_Click(sender As Object, e As System.EventArgs) Handles mnuusers2_0.Click
        On Error GoTo ErrorHandler
        Dim FData As UsersList1_1
        ' For a 2.0 source ReadUsers1_1 is not called, so FData stays at its default with Users
        ' Nothing. Nothing is then written, and only UpdateCompleted is raised.
        If DataType <> FileTypes.UsersList2_0 Then FData = ReadUsers1_1()
        If Not IsNothing(FData.Users) Then
            Dim NewData As New UsersList2_0
            ' The Crypt is configured once, and only DValue changes per user.
            Dim C As New Crypt
            C.AValue = 1
            C.BValue = 86
            C.CValue = 15
            C.MValue = 5
            C.QValue = 4
            NewData.FileVersion = "2.0"
            ReDim NewData.Users(FData.Users.GetUpperBound(0))
            For i As Integer = 0 To FData.Users.GetUpperBound(0)
                NewData.Users(i).Name = FData.Users(i).Name
                ' User 0 is encrypted with DValue 2 and user 4 with 6. The value must follow the
                ' array position because the 2.0 readers decrypt with i + 2.
                C.DValue = i + 2
                NewData.Users(i).PWD = C.Encrypt(FData.Users(i).PWD)
                NewData.Users(i).AddItems = FData.Users(i).AddItems
                NewData.Users(i).AutoLogIn = FData.Users(i).AutoLogIn
                NewData.Users(i).ChangeOther = FData.Users(i).ChangeOther
                NewData.Users(i).EditACL = FData.Users(i).EditACL
                NewData.Users(i).LoadList = FData.Users(i).LoadList
                NewData.Users(i).LoadUser = FData.Users(i).LoadUser
                NewData.Users(i).RemoveItems = FData.Users(i).RemoveItems
                NewData.Users(i).SaveList = FData.Users(i).SaveList
                NewData.Users(i).SaveUser = FData.Users(i).SaveUser
                NewData.Users(i).SeeACL = FData.Users(i).SeeACL
                NewData.Users(i).ChangeSettings = False
                NewData.Users(i).ChangeWinUser = False
                NewData.Users(i).PrintACL = False
                NewData.Users(i).PrintList = False
                NewData.Users(i).RAS = False
                NewData.Users(i).SeeWinUsers = False
                NewData.Users(i).SidManager = False
                ' Level follows an exact name match: each user named Admin gets 0 and everyone
                ' else gets 1.
                If NewData.Users(i).Name = "Admin" Then NewData.Users(i).Level = 0 Else NewData.Users(i).Level = 1
                ' The loop does not stop at a match, so with duplicate names the last matching
                ' index becomes LastUser. Since ReadUsers1_1 already set FData.LastUser to one of
                ' its own entries, a non-empty list always finds a match.
                If FData.LastUser.Name = NewData.Users(i).Name Then NewData.LastUser = NewData.Users(i)
            Next
            ' A cancelled dialog returns only from SaveUpdate, so UpdateCompleted is raised either
            ' way.
            SaveUpdate(NewData, "FilesAndFolders Access list|*.FFA")
        End If
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Reads the users list in txtpath of the DataType version into the 1.1 layout, with plain
    ''' passwords; Users stays Nothing for a DataType that is no users list.
    ''' </summary>
    Private Function ReadUsers1_1() As UsersList1_1
        ' Data starts at its default, with Users left as Nothing until a matching case fills it.
        Dim Data As New UsersList1_1
        Select Case DataType
            Case FileTypes.UsersList1_0
                Dim FData As New UsersList1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ReDim Data.Users(FData.Users.GetUpperBound(0))
                For i As Integer = 0 To FData.Users.GetUpperBound(0)
                    Data.Users(i).Name = FData.Users(i).Name
                    Data.Users(i).PWD = FData.Users(i).PWD
                    Data.Users(i).AddItems = FData.Users(i).AddItems
                    Data.Users(i).AutoLogIn = FData.Users(i).AutoLogIn
                    Data.Users(i).ChangeOther = FData.Users(i).ChangeOther
                    Data.Users(i).EditACL = FData.Users(i).EditACL
                    Data.Users(i).LoadList = FData.Users(i).LoadList
                    Data.Users(i).LoadUser = FData.Users(i).LoadUser
                    Data.Users(i).RemoveItems = FData.Users(i).RemoveItems
                    Data.Users(i).SaveList = FData.Users(i).SaveList
                    Data.Users(i).SaveUser = FData.Users(i).SaveUser
                    Data.Users(i).SeeACL = FData.Users(i).SeeACL
                Next
                ' Only the name is carried over; the full LastUser entry is looked up at the end.
                Data.LastUser.Name = FData.LastUser.Name
            ' These versions share the 1.1 layout, so FileGet fills Data directly with no field
            ' mapping.
            Case FileTypes.UsersList1_1, FileTypes.UsersList1_2
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, Data)
                FileClose(1)
            Case FileTypes.UsersList2_0
                Dim FData As New UsersList2_0
                Dim C As New Crypt
                C.AValue = 1
                C.BValue = 86
                C.CValue = 15
                C.MValue = 5
                C.QValue = 4
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ReDim Data.Users(FData.Users.GetUpperBound(0))
                For i As Integer = 0 To FData.Users.GetUpperBound(0)
                    ' DValue is set before each Decrypt, matching the i + 2 used when the 2.0 file
                    ' was written.
                    C.DValue = i + 2
                    Data.Users(i).Name = FData.Users(i).Name
                    Data.Users(i).PWD = C.Decrypt(FData.Users(i).PWD)
                    Data.Users(i).AddItems = FData.Users(i).AddItems
                    Data.Users(i).AutoLogIn = FData.Users(i).AutoLogIn
                    Data.Users(i).ChangeOther = FData.Users(i).ChangeOther
                    Data.Users(i).EditACL = FData.Users(i).EditACL
                    Data.Users(i).LoadList = FData.Users(i).LoadList
                    Data.Users(i).LoadUser = FData.Users(i).LoadUser
                    Data.Users(i).RemoveItems = FData.Users(i).RemoveItems
                    Data.Users(i).SaveList = FData.Users(i).SaveList
                    Data.Users(i).SaveUser = FData.Users(i).SaveUser
                    Data.Users(i).SeeACL = FData.Users(i).SeeACL
                Next
                Data.LastUser.Name = FData.LastUser.Name
            ' Returning here skips the LastUser lookup, which would fail on a Users array that is
            ' Nothing.
            Case Else
                Return Data
        End Select
        ' This finds the first user whose name equals LastUser's name, falling back to index 0. An
        ' empty Users array fails at Users(0), and since this function has no handler of its own,
        ' the error reaches the calling handler's ErrorHandler.
        Dim FindLast As Integer = 0
        For i As Integer = 0 To Data.Users.GetUpperBound(0)
            If Data.LastUser.Name = Data.Users(i).Name Then
                FindLast = i
                Exit For
            End If
        Next
        ' LastUser is replaced by a full copy of the matched entry, so in the 1.0 and 2.0 cases it
        ' gains the rights and password that the bare name lacked.
        Data.LastUser = Data.Users(FindLast)
        Return Data
    End Function

    ''' <summary>
    ''' Writes a converted file to OutputPath, which the Save dialog sets unless cmdlineUpdate is on,
    ''' in place of any file there.
    ''' </summary>
    Private Sub SaveUpdate(ByVal Data As ValueType, ByVal Filter As String)
        ' When cmdlineUpdate is set, OutputPath must already hold the target.
        If Not cmdlineUpdate Then
            Save.Title = "Select a file"
            Save.Filter = Filter
            Save.FilterIndex = 0
            ' Cancel returns before deleting or writing, leaving any existing file untouched.
            If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            OutputPath = Save.FileName
        End If
        ' File.Delete raises no error when no file exists yet, so a new output path works.
        IO.File.Delete(OutputPath)
        FileOpen(1, OutputPath, OpenMode.Binary)
        ' Data arrives boxed as ValueType, and what FilePut writes follows the layout of the
        ' structure actually passed.
        FilePut(1, Data)
        FileClose(1)
    End Sub

#End Region

#Region "Library"

    ''' <summary>
    ''' Writes a 1.0 library from a 1.1 source, carrying over only Name, Description, CreationDate
    ''' and PCs. Any other DataType writes nothing but still raises UpdateCompleted.
    ''' </summary>
    Private Sub mnulib1_0_Click(sender As System.Object, e As System.EventArgs) Handles mnulib1_0.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.Library1_1
                Dim FData As New Library1_1
                Dim NewData As New Library1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                NewData.Name = FData.Name
                NewData.Description = FData.Description
                NewData.CreationDate = FData.CreationDate
                ' PCs is assigned as a whole rather than element by element.
                NewData.PCs = FData.PCs
                ' SaveUpdate applies the library filter, and a cancelled dialog still leads on to
                ' UpdateCompleted.
                SaveUpdate(NewData, "FilesAndFolders Access library|*.SLib")
        End Select
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Writes a 1.1 library from a 1.0 source, carrying over the same four fields and adding
    ''' FileVersion. Other DataTypes write nothing.
    ''' </summary>
    Private Sub mnulib1_1_Click(sender As System.Object, e As System.EventArgs) Handles mnulib1_1.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.Library1_0
                Dim FData As New Library1_0
                Dim NewData As New Library1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, FData)
                FileClose(1)
                ' The version stamp is SIDLibFileVer, the same value the users 1.1 conversion
                ' writes.
                NewData.FileVersion = SIDLibFileVer
                NewData.Name = FData.Name
                NewData.Description = FData.Description
                NewData.CreationDate = FData.CreationDate
                NewData.PCs = FData.PCs
                SaveUpdate(NewData, "FilesAndFolders Access library|*.SLib")
        End Select
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

#End Region

End Class

' Checks the jobs that change List.FFA by reading the file back after each job, rather than
' relying on the window. Saved reads the list with the same file-number calls Ffa.WriteData writes
' it with, and SavedFiles reduces it to file names. AddSavedFolder writes a folder into the file
' and reloads the list, so the window shows it. Rows gives the main window's list view for
' selecting rows. Each test starts on fresh data with a set number of missing files and closes the
' main window in Finally.
Imports FilesAndFolders_Access

''' <summary>
''' The jobs that change the list of files and folders (List.FFA).
''' </summary>
Public Class ListTests

    Private Shared Function Saved(ByVal Main As frmmain) As frmmain.List
        Dim List As New frmmain.List
        ' File number 1 is the one WriteData uses; it is closed straight away, so the number is
        ' free again.
        FileOpen(1, IO.Path.Combine(Main.ProgPath, "List.FFA"), OpenMode.Binary) : FileGet(1, List) : FileClose(1)
        Return List
    End Function

    Private Shared Function SavedFiles(ByVal Main As frmmain) As String()
        Return Saved(Main).Files.Select(Function(f) f.Name).ToArray()
    End Function

    ''' <summary>Adds a folder to List.FFA, added by the first file's adder, and reloads the list.</summary>
    Private Shared Sub AddSavedFolder(ByVal Main As frmmain)
        Dim List As frmmain.List = Saved(Main)
        ' The folder path comes from the first file, so the list must hold at least one file.
        List.Folders = {New frmmain.Folder With {.Name = "folder", .Path = List.Files(0).Path & ".dir", .Adder = List.Files(0).Adder}}
        FileOpen(1, IO.Path.Combine(Main.ProgPath, "List.FFA"), OpenMode.Binary) : FilePut(1, List) : FileClose(1)
        ' Reloading makes the window show the folder before the job under test saves the list.
        Ffa.Click(Main, "ReloadListToolStripMenuItem")
    End Sub

    Private Shared Function Rows(ByVal Main As frmmain) As ListView
        Return CType(Ffa.Part(Main, "lstlist"), ListView)
    End Function

    <Fact>
    Public Sub AddFile_AddsAndSavesTheFileWhileTheAccessListCannotBeRead()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 1)
        Try
            Dim Added As String = IO.Path.Combine(Main.ProgPath, "BIG.FFA")
            ' Mono cannot read the file's access list: the error window is answered with Continue.
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "AddFileToolStripMenuItem"),
                                Sub(f) If TypeName(f) = "MsgError" Then Dialogs.Click(f, "Continue") Else Ffa.ChooseFile(f, Added))
            ' The chosen file comes after the one missing file written at start.
            Assert.Equal({"file0.txt", "BIG.FFA"}, SavedFiles(Main))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Remove_RemovesTheSelectedItemAndSavesTheList()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 3)
        Try
            ' Row 1 is file1.txt, since the rows follow the saved order.
            Rows(Main).Items(1).Selected = True
            Ffa.Click(Main, "RemoveToolStripMenuItem")
            Assert.Equal({"file0.txt", "file2.txt"}, SavedFiles(Main))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DeleteKey_RemovesTheSelectedItemAsEditRemoveDoes()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 3)
        Try
            Rows(Main).Items(1).Selected = True
            ' OnKeyUp is protected, so the Delete key is raised through reflection.
            GetType(Control).GetMethod("OnKeyUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Rows(Main), {New KeyEventArgs(Keys.Delete)})
            Assert.Equal({"file0.txt", "file2.txt"}, SavedFiles(Main))
            Assert.Contains(Main.Log, Function(l) l.EndsWith(" - Removing an item ..."))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ChangePath_OnARowAddedAfterTheFoldersSavesTheNewPath()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 1)
        Try
            AddSavedFolder(Main)
            ' A file added in the session, as Add file shows it where its access list can be read.
            Rows(Main).Items.Add(New ListViewItem({"BIG.FFA", IO.Path.Combine(Main.ProgPath, "BIG.FFA"), "File", "3", "Admin"})).Selected = True
            Dim NewPath As String = IO.Path.Combine(Main.ProgPath, "Users.FFA")
            ' Yes to change it, the new file, and Continue where Mono cannot read an access list.
            Dim Errors As New List(Of String)
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ChangePathToolStripMenuItem"),
                                Sub(f)
                                    If TypeName(f) = "MsgError" Then
                                        Errors.Add(f.Controls.OfType(Of Label)().First().Text)
                                        Dialogs.Click(f, "Continue")
                                    ElseIf TypeName(f) = "MessageBoxForm" Then
                                        Dialogs.Click(f, "Yes")
                                    Else
                                        Ffa.ChooseFile(f, NewPath)
                                    End If
                                End Sub)
            ' No error window may begin with Error 9 while the path is changed.
            Assert.DoesNotContain(Errors, Function(e) e.StartsWith("Error 9:"))
            Dim List As frmmain.List = Saved(Main)
            ' The new path lands on saved file index 1, and the folder stays in the list.
            Assert.Equal(NewPath, List.Files(1).Path)
            Assert.Equal({"folder"}, List.Folders.Select(Function(f) f.Name).ToArray())
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Remove_InItalianKeepsTheFoldersOfTheList()
        Dim Main As frmmain = Ffa.Start(1, Nothing, 2)
        Try
            AddSavedFolder(Main)
            ' With LangID 1, row 0 is file0.txt; removing it must keep the folder.
            Rows(Main).Items(0).Selected = True
            Ffa.Click(Main, "RemoveToolStripMenuItem")
            Dim List As frmmain.List = Saved(Main)
            Assert.Equal({"file1.txt"}, List.Files.Select(Function(f) f.Name).ToArray())
            Assert.Equal({"folder"}, List.Folders.Select(Function(f) f.Name).ToArray())
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ExportThenImport_RestoresTheExportedListAndUsers()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 2)
        Try
            Dim Backup As String = IO.Path.Combine(Main.ProgPath, "Backup.FFAB")
            ' The bytes are taken before the export, so the import can be checked to restore them
            ' exactly.
            Dim Users As Byte() = IO.File.ReadAllBytes(IO.Path.Combine(Main.ProgPath, "Users.FFA"))
            ' The file windows get the backup; the messages (date and "Continue ?", done) Yes or OK.
            Dim Answer As Action(Of Form) = Sub(f)
                                                If TypeName(f) <> "MessageBoxForm" Then Ffa.ChooseFile(f, Backup) : Return
                                                ' Ampersands are stripped before comparing, since
                                                ' the button text may carry a mnemonic mark.
                                                Dialogs.Click(f, If(f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes"), "Yes", "OK"))
                                            End Sub
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ExportListToolStripMenuItem"), Answer)
            Rows(Main).Items(1).Selected = True
            Ffa.Click(Main, "RemoveToolStripMenuItem")
            Assert.Equal({"file0.txt"}, SavedFiles(Main))

            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ImportListToolStripMenuItem"), Answer)
            Assert.Equal({"file0.txt", "file1.txt"}, SavedFiles(Main))
            Assert.Equal(2, Rows(Main).Items.Count)
            Assert.Equal(Users, IO.File.ReadAllBytes(IO.Path.Combine(Main.ProgPath, "Users.FFA")))
            ' The loaded user's PWD reads Admin, the plain form of the password WriteData
            ' encrypted.
            Assert.Equal("Admin", Main.UsersFile.Users(0).PWD)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AddATempList_ShowsTheListWithTheItemsOfTheChosenList()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 2)
        Try
            ' A second data folder with three files supplies the temp list.
            Dim Other As String = IO.Path.Combine(Ffa.WriteData(3), "List.FFA")
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "AddATempListToolStripMenuItem"), Sub(f) Ffa.ChooseFile(f, Other))
            Assert.True(Main.AddedTmpList)
            ' The two saved rows plus the three from the temp list make five rows. List.FFA keeps
            ' only its own two.
            Assert.Equal(5, Rows(Main).Items.Count)
            Assert.Equal({"file0.txt", "file1.txt"}, SavedFiles(Main))
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub OpenItem_FindsTheProgramOfAnUnquotedOpenCommandAndNoneForAClassWithoutOne()
        Dim Main As frmmain = Ffa.Start(0)
        Dim Root As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.ClassesRoot
        Try
            Root.CreateSubKey(".ffatest").SetValue("", "ffatest.file")
            ' An open command whose program path is unquoted and followed by %1.
            Root.CreateSubKey("ffatest.file\shell\open\command").SetValue("", "/usr/bin/editor %1")
            Root.CreateSubKey(".ffanone").SetValue("", "ffanone.file")
            ' A class key with no shell command.
            Root.CreateSubKey("ffanone.file")
            Dim Programs As New List(Of String)
            Dim Errors = Dialogs.WithAnswers(Sub()
                                                 Programs.Add(Main.FindAssociatedProgram(".ffatest"))
                                                 Programs.Add(Main.FindAssociatedProgram(".ffanone"))
                                             End Sub, Sub(f) Dialogs.Click(f, "Continue"))
            Assert.Empty(Errors)
            ' The first lookup gives the program path up to the space; the second gives an empty
            ' string.
            Assert.Equal({"/usr/bin/editor", ""}, Programs)
        Finally
            For Each Name As String In {".ffatest", "ffatest.file", ".ffanone", "ffanone.file"}
                ' False makes a missing key pass without an exception, so cleanup works whatever
                ' the try created.
                Root.DeleteSubKeyTree(Name, False)
            Next
            Main.Close()
        End Try
    End Sub
End Class

' Tests the Users › See Windows Users window and the Sid Manager it opens, using the library, PC
' and user dialogs of the Sid Manager. Every handler first lets IsMsgError answer the error window
' with Continue and stop there, because that window appears where the profile list is missing. The
' list window's own steps run through Ffa.AfterLoad, after its list has loaded. The Sid Manager is
' opened from there and answered by the same handler, through nested Dialogs.WithAnswers calls.
' Libraries and Sid files are written and read back with FilePut and FileGet on file number 1,
' using the program's own structures, so the files share the layout the program reads.
' WriteLibrary and InSidManager are shared by the last tests.
Imports FilesAndFolders_Access

''' <summary>
''' Users › See Windows Users and the Sid Manager it opens, with the Sid Manager's dialogs.
''' </summary>
Public Class WindowsUsersTests

    ''' <summary>
    ''' Answers the error window of what Mono lacks (the Windows profile list) with Continue.
    ''' </summary>
    Private Shared Function IsMsgError(ByVal Form As Form) As Boolean
        ' Returns False for any other window, so callers go on to handle it themselves.
        If TypeName(Form) <> "MsgError" Then Return False
        ' The window is answered before True is returned, so a caller that returns at once leaves
        ' nothing open.
        Dialogs.Click(Form, "Continue")
        Return True
    End Function

    <Fact>
    Public Sub SeeWindowsUsers_ListsTheBuiltInGroupsTickedInBIG()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Users As New List(Of ListViewItem)
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SeeWindowsUserToolStripMenuItem"),
                                Sub(f)
                                    ' Both the error window and the list window reach this
                                    ' handler, and only the list window gets past this line.
                                    If IsMsgError(f) Then Return
                                    ' The items are read only once the list has loaded; earlier,
                                    ' the list could still be empty.
                                    Ffa.AfterLoad(f, Sub()
                                                         Users.AddRange(CType(Ffa.Part(f, "lstusers"), ListView).Items.Cast(Of ListViewItem)())
                                                         Dialogs.Click(f, "Close")
                                                     End Sub)
                                End Sub)
            ' Single() fails unless the list holds exactly one item. That item's Tag holds the
            ' group's Sid in binary form, starting at offset 0.
            Assert.Equal("S-1-5-32-545", New Security.Principal.SecurityIdentifier(CType(Users.Single().Tag, Byte()), 0).Value)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SidManager_AddsTheFirstPCToTheLibraryItOpensOn()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Errors As Integer = 0, PCs As New List(Of String)
            Dim Answer As Action(Of Form) = Nothing
            Answer = Sub(f)
                         ' Error windows are counted before IsMsgError answers them.
                         If TypeName(f) = "MsgError" Then Errors += 1
                         If IsMsgError(f) Then Return
                         Select Case f.Name
                             Case "frmwinusers"
                                 Ffa.AfterLoad(f, Sub()
                                                      ' Errors that came up while the list loaded are
                                                      ' expected and are reset here, so the final count
                                                      ' covers only what follows, in the Sid Manager.
                                                      Errors = 0
                                                      Dialogs.Click(f, "Sid Manager")
                                                      Dialogs.Click(f, "Close")
                                                  End Sub)
                             Case "frmsidmanager"
                                 ' The PC data window that Add opens comes back to this same
                                 ' handler, where it is named PC1.
                                 Dialogs.WithAnswers(Sub() Ffa.Click(f, "AddToolStripMenuItem"), Answer)
                                 ' Nodes(0) is the library's root node, and its children are the
                                 ' PCs. Expecting only PC1 shows that Add put the PC into the
                                 ' library the manager opened on.
                                 PCs.AddRange(CType(Ffa.Part(f, "TreeLibrary"), TreeView).Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                                 Ffa.Click(f, "CloseToolStripMenuItem")
                             Case "frmPCdata"
                                 CType(Ffa.Part(f, "txtname"), Control).Text = "PC1"
                                 Dialogs.Click(f, "Ok")
                         End Select
                     End Sub
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SeeWindowsUserToolStripMenuItem"), Answer)
            Assert.Equal(0, Errors)
            Assert.Equal({"PC1"}, PCs)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SidManager_BuildsALibraryWithAPCAndAUserFromASidFile_AndTheUserAddedToTheListExportsItsSid()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim SidFile As String = IO.Path.Combine(Main.ProgPath, "Bob.sid")
            ' The Sid structure is built the way the program reads a Sid file.
            Dim Bob As New frmmain.Sid With {.PCName = "PC1", .UserName = "Bob"}
            Dim Id As New Security.Principal.SecurityIdentifier("S-1-5-21-1-2-3-1001")
            ' BinaryForm is sized to the Sid's binary length, ReDim taking the upper bound, so
            ' GetBinaryForm fills it exactly.
            ReDim Bob.BinaryForm(Id.BinaryLength - 1)
            Id.GetBinaryForm(Bob.BinaryForm, 0)
            ' FilePut in binary mode writes the structure with its array, the same layout FileGet
            ' reads at 422.
            FileOpen(1, SidFile, OpenMode.Binary) : FilePut(1, Bob) : FileClose(1)

            Dim Tip As String = "", PCs As String = "", Users As String = ""
            Dim Exported As String = IO.Path.Combine(Main.ProgPath, "Exported.sid")
            Dim Answer As Action(Of Form) = Nothing
            Answer = Sub(f)
                         If IsMsgError(f) Then Return
                         Select Case f.Name
                             Case "frmwinusers"
                                 ' The Sid Manager opens after the list is loaded and is answered
                                 ' by the same (outer) answer.
                                 Ffa.AfterLoad(f, Sub()
                                                      Dialogs.Click(f, "Sid Manager")
                                                      ' Update's own windows are answered only when they
                                                      ' are error windows.
                                                      Dialogs.WithAnswers(Sub() Dialogs.Click(f, "Update"), Sub(o) IsMsgError(o))
                                                      Dim Rows As ListView = CType(Ffa.Part(f, "lstusers"), ListView)
                                                      ' The last row is taken to be the user that the Sid
                                                      ' Manager added to this list.
                                                      Rows.Items(Rows.Items.Count - 1).Selected = True
                                                      ' The export's file window is answered with the
                                                      ' Exported path, and error windows with Continue.
                                                      Dialogs.WithAnswers(Sub() Dialogs.Click(f, "Export Sid"), Sub(o) If Not IsMsgError(o) Then Ffa.ChooseFile(o, Exported))
                                                      Dialogs.Click(f, "Close")
                                                  End Sub)
                             Case "frmsidmanager"
                                 ' A new, empty library is started first. The property window
                                 ' names it Office, and Add then puts in PC1.
                                 Ffa.Click(f, "NewToolStripMenuItem")
                                 Dialogs.WithAnswers(Sub() Ffa.Click(f, "LibraryPropertyToolStripMenuItem"), Answer)
                                 Dialogs.WithAnswers(Sub() Ffa.Click(f, "AddToolStripMenuItem"), Answer)
                                 Dim Tree As TreeView = CType(Ffa.Part(f, "TreeLibrary"), TreeView)
                                 ' With PC1 selected, AddToolStripMenuItem1 adds a user under it,
                                 ' through the user data window case below.
                                 Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                                 Dialogs.WithAnswers(Sub() Ffa.Click(f, "AddToolStripMenuItem1"), Answer)
                                 Tip = Tree.Nodes(0).ToolTipText
                                 ' These counters are read before the manager closes.
                                 PCs = CType(Ffa.Part(f, "lblpcs"), ToolStripItem).Text
                                 Users = CType(Ffa.Part(f, "lblusers"), ToolStripItem).Text
                                 ' The user is selected in the manager's own list and added to the
                                 ' list window, which then exports its Sid after the manager
                                 ' closes.
                                 Tree.SelectedNode = Tree.Nodes(0).Nodes(0)
                                 CType(Ffa.Part(f, "lstusers"), ListView).Items(0).Selected = True
                                 Ffa.Click(f, "AddToTheListToolStripMenuItem")
                                 Ffa.Click(f, "CloseToolStripMenuItem")
                             Case "frmLibdata", "frmPCdata"
                                 CType(Ffa.Part(f, "txtname"), Control).Text = If(f.Name = "frmPCdata", "PC1", "Office")
                                 Dialogs.Click(f, "Ok")
                             Case "frmUserdata"
                                 ' Load Sid fills the user from the Sid file written above.
                                 Dialogs.WithAnswers(Sub() Dialogs.Click(f, "Load Sid"), Sub(o) Ffa.ChooseFile(o, SidFile))
                                 CType(Ffa.Part(f, "txtgroup"), Control).Text = "Staff"
                                 Dialogs.Click(f, "Ok")
                         End Select
                     End Sub
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SeeWindowsUserToolStripMenuItem"), Answer)

            ' The manager is found by name after it has closed. UserName, UserGroup and UserSid
            ' keep the user it added to the list.
            Dim Manager As frmsidmanager = CType(Ffa.Window("frmsidmanager"), frmsidmanager)
            Assert.StartsWith("Name: Office", Tip)
            Assert.Equal("1", PCs)
            Assert.Equal("1", Users)
            Assert.Equal("Bob", Manager.UserName)
            Assert.Equal("Staff", Manager.UserGroup)
            Assert.Equal(Bob.BinaryForm, Manager.UserSid)
            Dim Sid As New frmmain.Sid
            ' The exported file is read back into a Sid structure through the same FileOpen and
            ' FileGet layout.
            FileOpen(1, Exported, OpenMode.Binary) : FileGet(1, Sid) : FileClose(1)
            Assert.Equal({"PC1", "Bob"}, {Sid.PCName, Sid.UserName})
            Assert.Equal(Bob.BinaryForm, Sid.BinaryForm)
        Finally
            Main.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Writes a library (Save library's file) of PC1 with no user and PC2 with Bob into Dir.
    ''' </summary>
    Private Shared Function WriteLibrary(ByVal Dir As String) As String
        ' FileVersion is set to the manager's own SIDLibFileVer, and no string field is left
        ' Nothing.
        Dim Library As New frmsidmanager.Library With {.FileVersion = frmsidmanager.SIDLibFileVer, .Name = "Office", .Description = ""}
        ' PCs(1) gives two PCs, indexes 0 and 1.
        ReDim Library.PCs(1)
        ' PC1 gets an empty Users array rather than Nothing.
        Library.PCs(0) = New frmsidmanager.PC With {.Name = "PC1", .Description = "", .Users = New frmsidmanager.User() {}}
        Library.PCs(1) = New frmsidmanager.PC With {.Name = "PC2", .Description = "", .Users = {New frmsidmanager.User With {.Name = "Bob", .Description = "", .Group = "Staff", .Sid = {1, 1, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0}}}}
        Dim Path As String = IO.Path.Combine(Dir, "Office.slib")
        FileOpen(1, Path, OpenMode.Binary) : FilePut(1, Library) : FileClose(1)
        Return Path
    End Function

    ''' <summary>
    ''' Opens the Sid Manager from Users › See Windows Users and runs Action on it.
    ''' </summary>
    Private Shared Sub InSidManager(ByVal Main As frmmain, ByVal Action As Action(Of Form))
        Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SeeWindowsUserToolStripMenuItem"),
                            Sub(f)
                                If IsMsgError(f) Then Return
                                ' A test's Action runs on the manager before the manager is closed
                                ' from its menu, so values have to be copied out inside Action.
                                If f.Name = "frmsidmanager" Then Action(f) : Ffa.Click(f, "CloseToolStripMenuItem")
                                ' The manager is opened only after the list has loaded, and the
                                ' list window is closed after it.
                                If f.Name = "frmwinusers" Then Ffa.AfterLoad(f, Sub()
                                                                                    Dialogs.Click(f, "Sid Manager")
                                                                                    Dialogs.Click(f, "Close")
                                                                                End Sub)
                            End Sub)
    End Sub

    <Fact>
    Public Sub SidManager_LoadsALibraryAfterAFileThatIsNotOne()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Library As String = WriteLibrary(Main.ProgPath), Text As String = IO.Path.Combine(Main.ProgPath, "notes.txt")
            IO.File.WriteAllText(Text, "notes")
            Dim PCs As String = ""
            InSidManager(Main, Sub(f)
                                   ' The first load chooses a text file. The error window it
                                   ' raises is answered with Cancel instead of Continue, which
                                   ' ends that load.
                                   Dialogs.WithAnswers(Sub() Ffa.Click(f, "LoadLibraryToolStripMenuItem"), Sub(o) If TypeName(o) = "MsgError" Then Dialogs.Click(o, "Cancel") Else Ffa.ChooseFile(o, Text))
                                   ' The second load chooses the library file. lblpcs reading 2
                                   ' shows that the earlier failed load did not get in its way.
                                   Dialogs.WithAnswers(Sub() Ffa.Click(f, "LoadLibraryToolStripMenuItem"), Sub(o) If Not IsMsgError(o) Then Ffa.ChooseFile(o, Library))
                                   PCs = CType(Ffa.Part(f, "lblpcs"), ToolStripItem).Text
                               End Sub)
            Assert.Equal("2", PCs)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SidManager_EditsThePCAndAddsToThePCOfTheSelectedUser()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Library As String = WriteLibrary(Main.ProgPath)
            Dim PCs As New List(Of String)
            InSidManager(Main, Sub(f)
                                   Dialogs.WithAnswers(Sub() Ffa.Click(f, "LoadLibraryToolStripMenuItem"), Sub(o) Ffa.ChooseFile(o, Library))
                                   Dim Tree As TreeView = CType(Ffa.Part(f, "TreeLibrary"), TreeView)
                                   ' The node path goes library, PC2 (index 1), then Bob (index
                                   ' 0), so Edit is started with a user selected.
                                   Tree.SelectedNode = Tree.Nodes(0).Nodes(1).Nodes(0)
                                   Dialogs.WithAnswers(Sub() Ffa.Click(f, "EditToolStripMenuItem"),
                                                       Sub(o)
                                                           ' PC2 office is what the expected result shows as
                                                           ' the PC's new name, so Edit changed the PC of the
                                                           ' selected user.
                                                           CType(Ffa.Part(o, "txtname"), Control).Text = "PC2 office"
                                                           Dialogs.Click(o, "Ok")
                                                       End Sub)
                                   ' Bob is selected again before Add, so the new user goes to
                                   ' Bob's PC.
                                   Tree.SelectedNode = Tree.Nodes(0).Nodes(1).Nodes(0)
                                   Dialogs.WithAnswers(Sub() Ffa.Click(f, "AddToolStripMenuItem1"),
                                                       Sub(o)
                                                           CType(Ffa.Part(o, "txtname"), Control).Text = "Carol"
                                                           ' The Sid is set on the window directly instead of
                                                           ' being loaded from a file.
                                                           CType(o, frmUserdata).Sid = {1, 1, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0}
                                                           Dialogs.Click(o, "Ok")
                                                       End Sub)
                                   ' Each PC becomes "name:users", with the users joined by
                                   ' commas, so a PC with no users gives, for example, "PC1:".
                                   PCs.AddRange(Tree.Nodes(0).Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text & ":" & String.Join(",", n.Nodes.Cast(Of TreeNode)().Select(Function(u) u.Text))))
                               End Sub)
            Assert.Equal({"PC1:", "PC2 office:Bob,Carol"}, PCs)
        Finally
            Main.Close()
        End Try
    End Sub
End Class

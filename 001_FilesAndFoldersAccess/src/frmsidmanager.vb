' Manages a library of machines and their user accounts, each account stored with a binary SID.
' The library lives in memory in LibFile, is shown as a three-level tree (library, PC, user) with
' a detail list of users, and is read from and written to disk with Visual Basic binary file I/O.
' Every edit handler changes LibFile first and then calls UpdateLib, which rebuilds the whole tree
' from that data, so the tree is never edited directly. Modal dialogs are shown for each edit, and
' the handlers read this form's public fields (names, descriptions, group, SID, Canceled) only
' after ShowDialog returns. The group handlers gather every user of one group across all PCs, and
' for each SID they add or remove a rule built from MainRule on a file or folder picked from the
' main form's list.
Imports System.IO
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Languages.FilesAndFoldersAccess

Public Class frmsidmanager
    ''' <summary>
    ''' In-memory library that all handlers read and change. ResetLib must run before any handler
    ''' appends to it, so that PCs is an empty array rather than Nothing.
    ''' </summary>
    Private LibFile As Library
    ''' <summary>
    ''' Path of the file last loaded or saved through Save As. ResetLib blanks it, and Save writes
    ''' only when this path names an existing file.
    ''' </summary>
    Private LibPath As String = ""
    ''' <summary>
    ''' Public fields that the handlers copy into LibFile once the matching dialog has closed and
    ''' Canceled is not set.
    ''' </summary>
    Public PCName As String
    Public PCDesc As String
    Public UserName As String
    Public UserDesc As String
    ''' <summary>
    ''' Binary form of a SID, later passed to SecurityIdentifier with offset 0.
    ''' </summary>
    Public UserSid() As Byte
    Public UserGroup As String

    Public LibName As String
    Public LibDesc As String
    Public Canceled As Boolean
    ''' <summary>
    ''' Rebuilt by each group handler. It holds every library user whose Group text matches the
    ''' selected row's group column, taken from all PCs.
    ''' </summary>
    Public SelectedUsers() As User
    ''' <summary>
    ''' Index into frmmain.lstlist of the target item. A value of -1 makes the group handlers stop
    ''' before touching any ACL.
    ''' </summary>
    Public SelectedItem As Integer
    ''' <summary>
    ''' Template rule whose rights and access type are copied into one new rule per SID.
    ''' </summary>
    Public MainRule As FileSystemAccessRule

    ''' <summary>
    ''' Stamped into FileVersion by ResetLib, so a newly created library saves this value. Loading a
    ''' file replaces it with whatever that file holds.
    ''' </summary>
    Public Const SIDLibFileVer As String = "1.1"

#Region "Structures"
    ''' <summary>
    ''' Written and read as a whole by FilePut and FileGet. The bytes on disk follow the order and
    ''' types of the fields here and in PC and User, so changing those fields changes the file
    ''' layout.
    ''' </summary>
    Structure Library
        Dim FileVersion As String
        Dim Name As String
        Dim Description As String
        Dim CreationDate As Date
        Dim PCs() As PC
    End Structure

    ''' <summary>
    ''' One machine in the library. AddToolStripMenuItem always starts Users as an empty array,
    ''' because UpdateLib and the user handlers call GetUpperBound on it.
    ''' </summary>
    Structure PC
        Dim Name As String
        Dim Description As String
        Dim Users() As User
    End Structure

    ''' <summary>
    ''' One account. Group is the key the group handlers match on, and Sid is the raw SID bytes used
    ''' to build rules.
    ''' </summary>
    Structure User
        Dim Name As String
        Dim Description As String
        Dim Group As String
        Dim Sid() As Byte
    End Structure
#End Region


    Private Sub UpdateLib()
        On Error GoTo L
        ClearLib()

        Dim I As Integer
        Dim Y As Integer

        ' Car l'info des users està guardada dins la treeview, utilitzant el mètode Tag
        ' Car el resultat és que l'index de nodes principals són els index de PCs (a la treeview és un altre coll.)
        TreeLibrary.Nodes.Item(0).ToolTipText = SidManager.Messages.Library.strName(frmmain.LangID) & LibFile.Name & vbNewLine & SidManager.Messages.Library.strDescription(frmmain.LangID) & LibFile.Description & vbNewLine & SidManager.Messages.Library.CreationDate(frmmain.LangID) & LibFile.CreationDate.Day & "/" & LibFile.CreationDate.Month & "/" & LibFile.CreationDate.Year
        ' The counters are label texts. With numeric addition, "0" += 1 gives "1", so after the
        ' loops they show the number of PCs and the total number of users.
        lblpcs.Text = 0
        lblusers.Text = 0
        ' An empty PCs array has an upper bound of -1, so the loop body never runs and the root
        ' stays without children.
        For I = 0 To LibFile.PCs.GetUpperBound(0)
            TreeLibrary.Nodes.Item(0).Nodes.Add(LibFile.PCs(I).Name).ToolTipText = LibFile.PCs(I).Description
            ' The name "User" marks PC-level nodes. TreeLibrary_AfterSelect fills the user list
            ' only for nodes with this name.
            TreeLibrary.Nodes.Item(0).Nodes.Item(TreeLibrary.Nodes.Item(0).Nodes.Count - 1).Name = "User"

            lblpcs.Text += 1
            For Y = 0 To LibFile.PCs(I).Users.GetUpperBound(0)
                ' The tag stores Y, the user's index inside its own PC's Users array.
                TreeLibrary.Nodes.Item(0).Nodes.Item(I).Nodes.Add(LibFile.PCs(I).Users(Y).Name).Tag = Y
                lblusers.Text += 1

            Next
        Next
        Exit Sub
' The answer from MsgError decides what happens: Nxt resumes after the failing line, Same falls
' through and leaves the handler, and Exi ends the whole program. Every handler in the form uses
' this pattern.
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    ''' <summary>
    ''' The index of the selected PC node under the root: the selected node's own, or its parent's
    ''' when a user node is selected.
    ''' </summary>
    Private Function SelectedPC() As Integer
        ' Level 0 is the library root, level 1 a PC and level 2 a user. For a user node, the
        ' parent's index is the PC's index in LibFile.PCs.
        If TreeLibrary.SelectedNode.Level = 2 Then Return TreeLibrary.SelectedNode.Parent.Index
        Return TreeLibrary.SelectedNode.Index
    End Function

    ''' <summary>
    ''' Empties only the tree, the list and the counters, leaving LibFile and LibPath as they are.
    ''' UpdateLib relies on this to redraw from the data.
    ''' </summary>
    Private Sub ClearLib()
        On Error GoTo L
        TreeLibrary.Nodes.Clear()
        TreeLibrary.Nodes.Add("Library").Name = "Lib"
        lstusers.Items.Clear()
        lblpcs.Text = 0
        lblusers.Text = 0

        SidManager.frmSidManager.InterfaceTexts(Me, frmmain.LangID)
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    ''' <summary>
    ''' Unlike ClearLib, this also discards the library data and path, leaving a valid empty library
    ''' stamped with the current file version.
    ''' </summary>
    Private Sub ResetLib()
        On Error GoTo L
        TreeLibrary.Nodes.Clear()
        TreeLibrary.Nodes.Add("Library").Name = "Lib"
        lstusers.Items.Clear()

        LibFile.Name = ""
        LibFile.Description = ""
        LibFile.CreationDate = Nothing
        LibFile.FileVersion = SIDLibFileVer
        LibPath = ""
        ' ReDim to -1 gives a zero-length array with upper bound -1. The first append then
        ' computes -1 + 1 = 0 and creates one slot.
        ReDim LibFile.PCs(-1)

        lblpcs.Text = 0
        lblusers.Text = 0

        SidManager.frmSidManager.InterfaceTexts(Me, frmmain.LangID)
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub frmsidmanager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo L
        ' Starts from an empty library, so the append and loop code never meets a PCs array that
        ' is Nothing.
        ResetLib()

        SidManager.frmSidManager.InterfaceTexts(Me, frmmain.LangID)
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub CloseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub LoadLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadLibraryToolStripMenuItem.Click
        On Error GoTo L
        Open.Title = SidManager.Messages.DialogBoxes.LoadTitle(frmmain.LangID)
        If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ' Runs only after the user confirms a file. Cancelling the dialog therefore keeps the
        ' current library untouched.
        ResetLib()

        ' Llegeix el fitxer i guarda les dades a la "biblioteca" temporal
        FileOpen(1, Open.FileName, OpenMode.Binary)
        ' Fills the whole Library structure, including its PC and User arrays, from the file in
        ' one call.
        FileGet(1, LibFile)
        FileClose(1)

        LibPath = Open.FileName

        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                FileClose(1)
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub SaveLibraryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLibraryToolStripMenuItem.Click
        On Error GoTo L
        ' Saving without a path from Load or Save As, or to a path that no longer exists, quietly
        ' writes nothing. Save As is needed first.
        If My.Computer.FileSystem.GetFileInfo(LibPath).Exists = False Then Exit Sub

        ' Guarda les dades de la biblioteca temporal a dins el camí establert
        FileOpen(1, LibPath, OpenMode.Binary)
        FilePut(1, LibFile)
        FileClose(1)
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub SaveLibraryAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveLibraryAsToolStripMenuItem.Click
        On Error GoTo L
        Save.Title = SidManager.Messages.DialogBoxes.SaveTitle(frmmain.LangID)
        If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        LibPath = Save.FileName

        ' CreationDate is set only here, so it records the time of the last Save As rather than of
        ' a plain Save.
        LibFile.CreationDate = Now

        ' Guarda les dades de la biblioteca temporal al nou lloc
        FileOpen(1, LibPath, OpenMode.Binary)
        FilePut(1, LibFile)
        FileClose(1)

        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        On Error GoTo L
        frmPCdata.ShowDialog()
        ' Canceled is read once the dialog has closed. If it is set, the library is left as it
        ' was.
        If Canceled = True Then Exit Sub

        Dim PCTemp As PC
        PCTemp.Name = PCName
        PCTemp.Description = PCDesc
        ' The new PC starts with an empty Users array (upper bound -1), so later GetUpperBound
        ' calls on it work.
        ReDim PCTemp.Users(-1)
        ' Grows the array by one and keeps the old entries. With 2 PCs, the upper bound goes from
        ' 1 to 2 and the new PC lands in slot 2.
        ReDim Preserve LibFile.PCs(LibFile.PCs.GetUpperBound(0) + 1)
        LibFile.PCs(LibFile.PCs.GetUpperBound(0)) = PCTemp
        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub EditToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem.Click
        On Error GoTo L
        ' The root alone is rejected. With a user node selected, SelectedPC resolves to that
        ' user's PC.
        If IsNothing(TreeLibrary.SelectedNode) OrElse (TreeLibrary.SelectedNode.Level = 0) Then Exit Sub

        Dim PCTemp As PC
        Dim PCIndex As Integer = SelectedPC()
        PCTemp = LibFile.PCs(PCIndex)

        ' Preloads the dialog fields with the current values. The edited values come back through
        ' PCName and PCDesc.
        frmPCdata.txtname.Text = PCTemp.Name
        frmPCdata.txtdesc.Text = PCTemp.Description
        frmPCdata.ShowDialog()
        If Canceled = True Then Exit Sub

        PCTemp.Name = PCName
        PCTemp.Description = PCDesc
        LibFile.PCs(PCIndex) = PCTemp
        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem.Click
        On Error GoTo L
        ' Only a PC node (level 1) can be removed this way.
        If IsNothing(TreeLibrary.SelectedNode) OrElse TreeLibrary.SelectedNode.Level <> 1 Then Exit Sub

        ' The new array has one slot fewer. With 1 PC it is declared with bound -1, which leaves
        ' the library empty.
        Dim PCTemp(LibFile.PCs.GetUpperBound(0) - 1) As PC
        Dim I As Integer
        ' Entries below the removed index keep their slot and entries above it move down one. For
        ' example, with 4 PCs and index 1 removed: 0 goes to 0, 1 is skipped, 2 goes to 1 and 3
        ' goes to 2.
        For I = 0 To LibFile.PCs.GetUpperBound(0)
            If TreeLibrary.SelectedNode.Index > I Then
                PCTemp(I) = LibFile.PCs(I)
            ElseIf TreeLibrary.SelectedNode.Index < I Then
                PCTemp(I - 1) = LibFile.PCs(I)
            End If

        Next
        LibFile.PCs = PCTemp
        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub AddToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem1.Click
        On Error GoTo L
        ' A PC or user node must be selected. SelectedPC maps either one to the PC that receives
        ' the new user.
        If IsNothing(TreeLibrary.SelectedNode) OrElse (TreeLibrary.SelectedNode.Level = 0) Then Exit Sub
        frmUserdata.ShowDialog()
        If Canceled = True Then Exit Sub

        Dim UserTemp As User
        UserTemp.Name = UserName
        UserTemp.Description = UserDesc
        UserTemp.Group = UserGroup
        UserTemp.Sid = UserSid
        Dim PCIndex As Integer = SelectedPC()
        ' Grows that PC's Users array by one, keeping the existing users. The new user is written
        ' into the last slot.
        ReDim Preserve LibFile.PCs(PCIndex).Users(LibFile.PCs(PCIndex).Users.GetUpperBound(0) + 1)
        LibFile.PCs(PCIndex).Users(LibFile.PCs(PCIndex).Users.GetUpperBound(0)) = UserTemp

        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub EditToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditToolStripMenuItem1.Click
        On Error GoTo L
        If IsNothing(TreeLibrary.SelectedNode) OrElse (TreeLibrary.SelectedNode.Level = 0) Then Exit Sub
        ' The list rows are filled by TreeLibrary_AfterSelect in the same order as Users, so a
        ' row's index is the user's index in the array.
        If lstusers.SelectedItems.Count = 0 Then Exit Sub
        Dim UserTemp As User
        ' The selected tree node's index is used directly as the PC index.
        UserTemp = LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(lstusers.SelectedItems(0).Index)

        frmUserdata.txtdesc.Text = UserTemp.Description
        frmUserdata.txtgroup.Text = UserTemp.Group
        frmUserdata.txtname.Text = UserTemp.Name
        ' The stored SID is passed into the dialog along with the text fields. The edited values
        ' come back through the form's User fields.
        frmUserdata.Sid = UserTemp.Sid

        frmUserdata.ShowDialog()
        If Canceled = True Then Exit Sub

        UserTemp.Name = UserName
        UserTemp.Description = UserDesc
        UserTemp.Group = UserGroup
        UserTemp.Sid = UserSid
        LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(lstusers.SelectedItems(0).Index) = UserTemp

        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub RemoveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveToolStripMenuItem1.Click
        On Error GoTo L
        ' Requires a PC node with a row chosen in the user list.
        If IsNothing(TreeLibrary.SelectedNode) OrElse (TreeLibrary.SelectedNode.Level <> 1) OrElse (lstusers.SelectedItems.Count = 0) Then Exit Sub
        ' Builds a Users array one shorter and copies with the same shift used for PC removal.
        ' Removing row 0 of 3 moves users 1 and 2 into slots 0 and 1.
        Dim UserTemp(LibFile.PCs(TreeLibrary.SelectedNode.Index).Users.GetUpperBound(0) - 1) As User
        Dim I As Integer

        For I = 0 To LibFile.PCs(TreeLibrary.SelectedNode.Index).Users.GetUpperBound(0)
            If lstusers.SelectedItems(0).Index > I Then ' el que és més petit que el selected va al mateix lloc que estava
                UserTemp(I) = LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I)
            ElseIf lstusers.SelectedItems(0).Index < I Then
                UserTemp(I - 1) = LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I)
            End If
        Next
        LibFile.PCs(TreeLibrary.SelectedNode.Index).Users = UserTemp

        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub TreeLibrary_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeLibrary.AfterSelect
        On Error GoTo L
        If IsNothing(TreeLibrary.SelectedNode) Then Exit Sub
        lstusers.Items.Clear()
        Dim I As Integer
        ' Only PC-level nodes carry the name "User". Selecting the root or a user node therefore
        ' leaves the list empty.
        If TreeLibrary.SelectedNode.Name = "User" Then
            For I = 0 To LibFile.PCs(TreeLibrary.SelectedNode.Index).Users.GetUpperBound(0)
                ' Each row holds the name, then description in column 1 and group in column 2. The
                ' group handlers and AddToTheList read those columns.
                lstusers.Items.Add(LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I).Name).SubItems.Add(LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I).Description)
                lstusers.Items.Item(lstusers.Items.Count - 1).SubItems.Add(LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I).Group)
                ' The row's Tag keeps the SID bytes so AddToTheList can copy them without looking
                ' up the library again.
                lstusers.Items.Item(lstusers.Items.Count - 1).Tag = LibFile.PCs(TreeLibrary.SelectedNode.Index).Users(I).Sid
            Next
        End If
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub LibraryPropertyToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LibraryPropertyToolStripMenuItem.Click
        On Error GoTo L
        ' Shows the library's name and description in the dialog. LibName and LibDesc are copied
        ' back only when Canceled is not set.
        frmLibdata.txtname.Text = LibFile.Name
        frmLibdata.txtdesc.Text = LibFile.Description
        frmLibdata.ShowDialog()
        If Canceled = True Then Exit Sub
        LibFile.Name = LibName
        LibFile.Description = LibDesc
        ' Redraws so the root tooltip shows the new name and description.
        UpdateLib()
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub ApplyRuleForTheGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ApplyRuleForTheGroupToolStripMenuItem.Click
        On Error GoTo L
        If lstusers.SelectedItems.Count = 0 Then Exit Sub
        ' Starts the match list empty, so repeated runs do not add to earlier results.
        ReDim SelectedUsers(-1)

        Dim I As Integer
        Dim Y As Integer
        Dim FS As FileSecurity
        Dim DS As DirectorySecurity
        Dim Rule As FileSystemAccessRule
        Dim NT As SecurityIdentifier
        For I = 0 To LibFile.PCs.GetUpperBound(0)
            For Y = 0 To LibFile.PCs(I).Users.GetUpperBound(0)
                ' Matching is an exact text compare on the group column of the selected row,
                ' across every PC. The same group on two PCs collects users from both.
                If LibFile.PCs(I).Users(Y).Group = lstusers.SelectedItems(0).SubItems(2).Text Then
                    ReDim Preserve SelectedUsers(SelectedUsers.GetUpperBound(0) + 1)
                    SelectedUsers(SelectedUsers.GetUpperBound(0)) = LibFile.PCs(I).Users(Y)
                End If
            Next
        Next
        frmitem.ShowDialog()
        ' Stops when no item was chosen, before any rule dialog or ACL change.
        If SelectedItem = -1 Then Exit Sub
        frmnewrule.ShowDialog()
        If frmACLEditor.Canceled = True Then Exit Sub
        Progress.Value = 0
        ' One step per collected user. With 3 matches, the bar runs from 0 to 3.
        Progress.Maximum = SelectedUsers.GetUpperBound(0) + 1
        Progress.Visible = True
        For I = 0 To SelectedUsers.GetUpperBound(0)
            ' Whether the target is a file or a folder comes from comparing its type column with
            ' the localized File and Folder texts. An item matching neither gets no rule, but the
            ' bar still advances.
            If frmmain.lstlist.Items.Item(SelectedItem).SubItems(2).Text = Main.Messages.List.File(frmmain.LangID) Then
                ' Each user gets its own cycle of reading the ACL, adding the rule and writing it
                ' back, so a failure part way leaves earlier users' rules already applied.
                FS = My.Computer.FileSystem.GetFileInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).GetAccessControl
                ' Offset 0 means the whole stored byte array is read as one SID.
                NT = New SecurityIdentifier(SelectedUsers(I).Sid, 0)
                Rule = New FileSystemAccessRule(NT, MainRule.FileSystemRights, MainRule.AccessControlType)
                FS.AddAccessRule(Rule)
                My.Computer.FileSystem.GetFileInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).SetAccessControl(FS)
            ElseIf frmmain.lstlist.Items.Item(SelectedItem).SubItems(2).Text = Main.Messages.List.Folder(frmmain.LangID) Then
                DS = My.Computer.FileSystem.GetDirectoryInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).GetAccessControl
                NT = New SecurityIdentifier(SelectedUsers(I).Sid, 0)
                Rule = New FileSystemAccessRule(NT, MainRule.FileSystemRights, MainRule.AccessControlType)
                DS.AddAccessRule(Rule)
                My.Computer.FileSystem.GetDirectoryInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).SetAccessControl(DS)
            End If
            Progress.Value += 1
        Next
        Progress.Visible = False
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub RemoveRuleForTheGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveRuleForTheGroupToolStripMenuItem.Click
        On Error GoTo L
        If lstusers.SelectedItems.Count = 0 Then Exit Sub
        ' Collects users by group exactly as the apply handler does, so the same set of SIDs is
        ' affected.
        ReDim SelectedUsers(-1)

        Dim I As Integer
        Dim Y As Integer
        Dim FS As FileSecurity
        Dim DS As DirectorySecurity
        Dim Rule As FileSystemAccessRule
        Dim NT As SecurityIdentifier
        For I = 0 To LibFile.PCs.GetUpperBound(0)
            For Y = 0 To LibFile.PCs(I).Users.GetUpperBound(0)
                If LibFile.PCs(I).Users(Y).Group = lstusers.SelectedItems(0).SubItems(2).Text Then
                    ReDim Preserve SelectedUsers(SelectedUsers.GetUpperBound(0) + 1)
                    SelectedUsers(SelectedUsers.GetUpperBound(0)) = LibFile.PCs(I).Users(Y)
                End If
            Next
        Next
        frmitem.ShowDialog()
        If SelectedItem = -1 Then Exit Sub
        frmnewrule.ShowDialog()
        If frmACLEditor.Canceled = True Then Exit Sub
        Progress.Value = 0
        Progress.Maximum = SelectedUsers.GetUpperBound(0) + 1
        Progress.Visible = True
        Progress.Value = 0
        Progress.Maximum = SelectedUsers.GetUpperBound(0) + 1
        Progress.Visible = True
        For I = 0 To SelectedUsers.GetUpperBound(0)
            If frmmain.lstlist.Items.Item(SelectedItem).SubItems(2).Text = Main.Messages.List.File(frmmain.LangID) Then
                FS = My.Computer.FileSystem.GetFileInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).GetAccessControl
                NT = New SecurityIdentifier(SelectedUsers(I).Sid, 0)
                Rule = New FileSystemAccessRule(NT, MainRule.FileSystemRights, MainRule.AccessControlType)
                ' Strips from the file's ACL the rule entries that match this SID, MainRule's
                ' rights and its access type. The ACL is then written back for each user.
                FS.RemoveAccessRule(Rule)
                My.Computer.FileSystem.GetFileInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).SetAccessControl(FS)
            ElseIf frmmain.lstlist.Items.Item(SelectedItem).SubItems(2).Text = Main.Messages.List.Folder(frmmain.LangID) Then
                DS = My.Computer.FileSystem.GetDirectoryInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).GetAccessControl
                NT = New SecurityIdentifier(SelectedUsers(I).Sid, 0)
                Rule = New FileSystemAccessRule(NT, MainRule.FileSystemRights, MainRule.AccessControlType)
                ' Does the same removal for a folder through DirectorySecurity.
                DS.RemoveAccessRule(Rule)
                My.Computer.FileSystem.GetDirectoryInfo(frmmain.lstlist.Items.Item(SelectedItem).SubItems(1).Text).SetAccessControl(DS)
            End If
            Progress.Value += 1
        Next
        Progress.Visible = False
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub AddToTheListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToTheListToolStripMenuItem.Click
        On Error GoTo L
        If lstusers.SelectedItems.Count = 0 Then Exit Sub
        ' Appends a copy of the selected user to the main form's AddedUsers array. The existing
        ' entries are kept.
        ReDim Preserve frmmain.AddedUsers(frmmain.AddedUsers.GetUpperBound(0) + 1)
        frmmain.AddedUsers(frmmain.AddedUsers.GetUpperBound(0)).Name = TreeLibrary.SelectedNode.Text & "\" & lstusers.SelectedItems(0).Text
        frmmain.AddedUsers(frmmain.AddedUsers.GetUpperBound(0)).Description = lstusers.SelectedItems(0).SubItems(1).Text
        frmmain.AddedUsers(frmmain.AddedUsers.GetUpperBound(0)).Group = lstusers.SelectedItems(0).SubItems(2).Text
        ' The SID comes from the row Tag set in TreeLibrary_AfterSelect, so it matches the library
        ' entry at the time the list was filled.
        frmmain.AddedUsers(frmmain.AddedUsers.GetUpperBound(0)).Sid = lstusers.SelectedItems(0).Tag
        Exit Sub
L:      Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripMenuItem.Click
        ' Discards the current library and path without saving. Any unsaved edits are lost.
        ResetLib()
    End Sub
End Class

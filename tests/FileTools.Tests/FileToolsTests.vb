' Tests that drive FileTools' main form through its buttons, menu items and dialogs, and check
' what it writes to its log list and to disk. The constructor makes a fresh temporary folder and
' saves the two registry values FileTools reads. Start then rewrites those values, gets the form
' from My.Forms, points its file dialogs at the folder and shows it. Control, Click, Log, Info and
' Answer act on that shown form, while Samples writes and reads the data files. Dispose closes the
' form, puts the registry key back and deletes the folder. Parallel runs are turned off because
' every test writes the same registry key and uses the same My.Forms instance.
Imports System.Reflection
Imports FileTools
Imports FileTools.frmmain
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each job through frmmain's own buttons and menu, on the form instance that FileTools itself
''' starts (My.Forms.frmmain, where its log is written), in a folder of its own.
''' </summary>
Public Class FileToolsTests
    Implements IDisposable

    ''' <summary>
    ''' Every test writes this one key under HKEY_CURRENT_USER, so only one test may hold it at a
    ''' time.
    ''' </summary>
    Private Const KeyName As String = "Software\TelriVio\Files&Folders Access"
    ''' <summary>
    ''' xUnit builds a new class instance for each test, so each test gets its own uniquely named
    ''' folder.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "FileToolsTests" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' Field initialisers run before the constructor body, so this records whether the key existed
    ''' before the constructor's CreateSubKey made it.
    ''' </summary>
    Private ReadOnly KeyExisted As Boolean = Registry.CurrentUser.OpenSubKey(KeyName) IsNot Nothing
    ''' <summary>
    ''' Holds Nothing for a value that was absent, which tells Dispose to delete that value rather
    ''' than restore it.
    ''' </summary>
    Private ReadOnly OldValues As New Dictionary(Of String, Object)
    ''' <summary>
    ''' Only Start sets this; the Update test builds its own frmmain and leaves this Nothing.
    ''' </summary>
    Private Form As frmmain

    ''' <summary>
    ''' Creates the key when it is missing, so that Start can later open it for writing without
    ''' checking.
    ''' </summary>
    Public Sub New()
        IO.Directory.CreateDirectory(Dir)
        Dim Key As RegistryKey = Registry.CurrentUser.CreateSubKey(KeyName)
        For Each Name As String In {"Language", "FFAPath"}
            ' GetValue returns Nothing for an absent value, and that Nothing is kept as the
            ' marker.
            OldValues(Name) = Key.GetValue(Name)
        Next
        Key.Close()
    End Sub

    ''' <summary>Puts back the shared registry key as it was and removes the folder.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Closing a shown, non-modal form disposes it, so My.Forms hands the next test a new
        ' instance.
        If Form IsNot Nothing Then Form.Close()
        If KeyExisted Then
            Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName, True)
            For Each Pair In OldValues
                ' Passing False to DeleteValue means no exception is thrown if FileTools never
                ' wrote the value.
                If Pair.Value Is Nothing Then Key.DeleteValue(Pair.Key, False) Else Key.SetValue(Pair.Key, Pair.Value)
            Next
            Key.Close()
        Else
            ' The key did not exist before the test, so the whole tree goes, including any subkeys
            ' written under it since.
            Registry.CurrentUser.DeleteSubKeyTree(KeyName)
        End If
        ' Deletes the folder recursively, together with every sample file the test wrote.
        IO.Directory.Delete(Dir, True)
    End Sub

    Private Function Path(ByVal Name As String) As String
        Return IO.Path.Combine(Dir, Name)
    End Function

    ''' <summary>Sets the registry values that FileTools reads and shows its main form.</summary>
    Private Function Start(Optional ByVal Language As Integer = 0) As frmmain
        ' The constructor guarantees the key exists, so OpenSubKey does not return Nothing here.
        Dim Key As RegistryKey = Registry.CurrentUser.OpenSubKey(KeyName, True)
        ' Language 0 gives English text and 1 gives Italian, as the last theory checks.
        Key.SetValue("Language", Language)
        ' FFAPath points at the test folder, so the Users.FFA written by WriteAdminAlone is the
        ' installed users file that Check reads.
        Key.SetValue("FFAPath", Dir)
        Key.Close()
        ' My.Forms is a Friend property of the hidden My.MyProject module, so it can only be
        ' reached through reflection from another assembly.
        Dim MyForms As Object = GetType(frmmain).Assembly.GetType("FileTools.My.MyProject").GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        ' The frmmain property of My.Forms creates a default instance when none exists or the last
        ' one was disposed, and returns the same instance after that.
        Form = CType(MyForms.GetType().GetProperty("frmmain").GetValue(MyForms), frmmain)
        ' Mono's file dialogs open in the folder last used, which another run may have deleted.
        For Each Dialog As String In {"Open", "Save"}
            ' Open and Save are non-public instance properties of frmmain that hold its
            ' FileDialogs.
            CType(GetType(frmmain).GetProperty(Dialog, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), FileDialog).InitialDirectory = Dir
        Next
        ' Show is used instead of ShowDialog, so control returns here and the test can go on
        ' clicking controls on the same thread.
        Form.Show()
        Return Form
    End Function

    Private Function Control(ByVal Name As String) As Control
        ' Passing False searches only the form's direct children; a name with no match fails when
        ' the empty array is indexed.
        Return Form.Controls.Find(Name, False)(0)
    End Function

    Private Sub Click(ByVal Name As String)
        ' PerformClick runs the button's Click handler before returning.
        CType(Control(Name), Button).PerformClick()
    End Sub

    Private Function Log() As String
        ' The items are joined with line feeds, so EndsWith tests the most recent log line and
        ' Contains tests any line.
        Return String.Join(vbLf, CType(Control("lstnotes"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
    End Function

    ''' <summary>Sets txtpath and clicks Information, which stores the detected kind in DataType.</summary>
    Private Function Info(ByVal File As String) As FileTypes
        ' The path is put in the text box the form reads, exactly as a user would type it.
        Form.txtpath.Text = File
        Click("cmdinfo")
        ' DataType is read back after the handler has run.
        Return Form.DataType
    End Function

    ''' <summary>
    ''' Runs Action and answers its Open and Save dialogs with Files, in order; a dialog shown again
    ''' (one FileDialog keeps its window) is answered again, and a file there already is overwritten.
    ''' Returns the number of dialogs.
    ''' </summary>
    Private Function Answer(ByVal Action As Action, ByVal ParamArray Files() As String) As Integer
        ' The names are handed out in the order the dialogs appear.
        Dim Queue As New Queue(Of String)(Files)
        Dim Count As Integer = 0
        ' Fill is called once per showing of each form that Dialogs passes in.
        Dim Fill As Action(Of Form) = Sub(Dialog)
                                          ' A form without any combo box is treated as a message
                                          ' box, such as an overwrite prompt; it gets OK and is
                                          ' not counted.
                                          If Not Dialog.Controls.OfType(Of ComboBox).Any() Then Dialogs.Click(Dialog, "OK") : Return
                                          Count += 1
                                          ' A file dialog that arrives after the queue is empty is
                                          ' still counted, then cancelled.
                                          If Queue.Count = 0 Then Dialogs.Click(Dialog, "Cancel") : Return
                                          ' Of the dialog's combo boxes, only the file name box is
                                          ' the editable DropDown style.
                                          Dialog.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Queue.Dequeue()
                                          ' Accepted once the timer's turn is over, so that it can answer an overwrite prompt.
                                          Dialog.BeginInvoke(New MethodInvoker(AddressOf CType(Dialog.AcceptButton, Button).PerformClick))
                                      End Sub
        Dialogs.WithAnswers(Action, Sub(f)
                                        ' A reused FileDialog window is shown again instead of
                                        ' being recreated, so each time it becomes visible, Fill
                                        ' is queued to answer it once the show has finished.
                                        AddHandler f.VisibleChanged, Sub() If f.Visible Then f.BeginInvoke(Fill, f)
                                        ' The first showing is answered straight away.
                                        Fill(f)
                                    End Sub)
        ' Counts only file dialogs. For example, CreateBackup_RefusesTwoFilesOfNoVersionFound
        ' passes three names but gets 2, because no save dialog appears after the version check
        ' fails.
        Return Count
    End Function

    ''' <summary>
    ''' A Count of 0 checks a list or backup whose file and folder arrays are empty.
    ''' </summary>
    <Theory>
    <InlineData(FileTypes.List1_0, 1)> <InlineData(FileTypes.List1_0, 0)>
    <InlineData(FileTypes.List1_1, 1)> <InlineData(FileTypes.List1_2, 1)>
    <InlineData(FileTypes.List2_0, 1)> <InlineData(FileTypes.List2_0, 0)>
    <InlineData(FileTypes.UsersList1_0, 1)> <InlineData(FileTypes.UsersList1_1, 1)>
    <InlineData(FileTypes.UsersList1_2, 1)> <InlineData(FileTypes.UsersList2_0, 1)>
    <InlineData(FileTypes.BackUp1_0, 1)> <InlineData(FileTypes.BackUp1_1, 1)>
    <InlineData(FileTypes.BackUp1_2, 1)> <InlineData(FileTypes.BackUp2_0, 1)> <InlineData(FileTypes.BackUp2_0, 0)>
    <InlineData(FileTypes.ACL1_0, 1)> <InlineData(FileTypes.Library1_0, 1)> <InlineData(FileTypes.Library1_1, 1)>
    <InlineData(FileTypes.Sid1_0, 1)> <InlineData(FileTypes.Unknown, 1)>
    Public Sub Info_RecognisesEachKindAndVersion(ByVal Kind As FileTypes, ByVal Count As Integer)
        Start()
        Samples.Write(Kind, Path("file"), Count)
        Assert.Equal(Kind, Info(Path("file")))
        ' Completed as the last log line shows that the Information run reached its end without
        ' stopping part way.
        Assert.EndsWith("Completed", Log())
    End Sub

    <Fact>
    Public Sub Info_LogsTheUsersOfTheInstallersUsersFile()
        Start()
        ' Samples puts two users in this file, Admin and then bob, with bob as LastUser.
        Samples.Write(FileTypes.UsersList2_0, Path("Users.FFA"))
        Info(Path("Users.FFA"))
        Assert.Contains("The kind of file you have selected is: ", Log())
        Assert.Contains("The last user is: bob", Log())
        Assert.Contains("The file contains the data of users: 2", Log())
        ' Details becomes available only once Information has recognised a file.
        Assert.True(Control("cmddetails").Enabled)
    End Sub

    <Fact>
    Public Sub Info_LogsASidFileWhoseBytesAreNoSidAndFreesThePath()
        Start()
        ' Three bytes are not a valid binary SID, but the record layout is still that of Sid1_0.
        Samples.Put(Path("file"), New Sid1_0 With {.PCName = "PC1", .UserName = "Everyone", .Sid = {1, 2, 3}})
        Assert.Equal(FileTypes.Sid1_0, Info(Path("file")))
        ' After the failure, the path, Browse and Information controls must all be enabled again.
        Assert.True(Form.txtpath.Enabled And Control("cmdbrowse").Enabled And Control("cmdinfo").Enabled)
        Assert.EndsWith("Completed", Log())
    End Sub

    <Fact>
    Public Sub Info_TurnsUnpackOffForAFileThatIsNoBackup()
        Start()
        ' Recognising a backup first turns Unpack on, so the next check shows that a later
        ' non-backup turns it off again.
        Samples.Write(FileTypes.BackUp2_0, Path("file"))
        Info(Path("file"))
        IO.File.Delete(Path("file"))
        Samples.Write(FileTypes.List2_0, Path("file"))
        Info(Path("file"))
        Assert.False(Control("cmdunpackbackup").Enabled)
    End Sub

    <Fact>
    Public Sub Details_ListsTheItemsOfTheFileFoundByInfo()
        Start()
        ' With Count 2, the list holds files f0 and f1 in Dir and folders d0 and d1 whose path is
        ' Dir itself.
        Samples.Write(FileTypes.List2_0, Path("List.FFA"), 2)
        Info(Path("List.FFA"))
        Click("cmddetails")
        ' The log separates name, path and adder with four spaces.
        Assert.Contains("d1    " & Dir & "    bob", Log())
        Assert.Contains("f1    " & Dir & "\f1    bob", Log())
    End Sub

    ''' <summary>A library whose account bytes are no SID, then one cut short since Info read it.</summary>
    <Fact>
    Public Sub Details_LogsAFileThatFailsAndFreesThePathAndTheFile()
        Start()
        Samples.Write(FileTypes.Library1_1, Path("file"))
        ' The intact bytes are kept so the file can later be cut short and then restored.
        Dim Whole As Byte() = IO.File.ReadAllBytes(Path("file"))
        Dim Data As Library1_1 = Samples.Get(Path("file"), New Library1_1)
        ' The account bytes are replaced with three bytes that form no valid SID.
        Data.PCs(0).Users(0).Sid = {1, 2, 3}
        IO.File.Delete(Path("file"))
        Samples.Put(Path("file"), Data)
        Info(Path("file"))
        Click("cmddetails")
        Assert.True(Form.txtpath.Enabled And Control("cmdbrowse").Enabled)
        ' Removing the last four bytes makes the file shorter than the one Info read.
        IO.File.WriteAllBytes(Path("file"), Whole.Take(Whole.Length - 4).ToArray())
        Click("cmddetails")
        IO.File.WriteAllBytes(Path("file"), Whole)
        Click("cmddetails")
        ' S-1-1-0 is the SID that Samples writes, so it appears only after the intact file is
        ' read.
        Assert.Contains("S-1-1-0", Log())
        Assert.EndsWith("Completed", Log())
    End Sub

    <Fact>
    Public Sub Browse_PutsTheChosenFileInThePath()
        Start()
        ' Browse only selects the file, so an empty file is enough.
        IO.File.WriteAllText(Path("a.FFA"), "")
        Assert.Equal(1, Answer(Sub() Click("cmdbrowse"), Path("a.FFA")))
        Assert.Equal(Path("a.FFA"), Form.txtpath.Text)
        Assert.Contains("A file has been selected", Log())
    End Sub

    <Fact>
    Public Sub Check_RepairsLevelsAndPasswordsOfA2_0UsersFile()
        Start()
        ' Admin's password is encrypted twice, which Check must report as corrupted; bob's
        ' password is stored unencrypted with Level 0.
        Dim Data As New UsersList2_0 With {.FileVersion = "2.0", .Users = {
            New User2_0 With {.Name = "Admin", .PWD = Crypt(Crypt("Admin", 2, True), 2, True)},
            New User2_0 With {.Name = "bob", .PWD = "pw", .Level = 0}}}
        Samples.Put(Path("Users.FFA"), Data)
        Form.txtpath.Text = Path("Users.FFA")
        Click("cmdcheck")
        Data = Samples.Get(Path("Users.FFA"), Data)
        ' In a 2.0 file the key D is the user's index plus 2, so Admin at index 0 decrypts with 2
        ' and bob at index 1 decrypts with 3.
        Assert.Equal({"Admin", "pw"}, {Crypt(Data.Users(0).PWD, 2, False), Crypt(Data.Users(1).PWD, 3, False)})
        ' After the repair, Admin has level 0 and every other user has level 1.
        Assert.Equal({0D, 1D}, {Data.Users(0).Level, Data.Users(1).Level})
        Assert.Contains("The password is corrupted", Log())
        Assert.Contains("The password of the user has not been encrypted", Log())
    End Sub

    <Fact>
    Public Sub Check_ReadsAPasswordBeyondAscii()
        Start()
        Samples.Write(FileTypes.UsersList2_0, Path("Users.FFA"))
        Dim Data As UsersList2_0 = Samples.Get(Path("Users.FFA"), New UsersList2_0)
        ' The euro sign lies outside ASCII; this is encrypted as user 0, so D is 2.
        Data.Users(0).PWD = Crypt("5€", 2, True)
        IO.File.Delete(Path("Users.FFA"))
        Samples.Put(Path("Users.FFA"), Data)
        Form.txtpath.Text = Path("Users.FFA")
        Click("cmdcheck")
        Assert.DoesNotContain("corrupted", Log())
        Assert.Contains("The password of the user is correct", Log())
        ' Checks that the helper round trip itself preserves the text, so a failure above lies in
        ' FileTools.
        Assert.Equal("5€", Crypt(Crypt("5€", 2, True), 2, False))
    End Sub

    ''' <summary>The installed users file (2.0, as the installer writes it, or 1.1) with Admin alone.</summary>
    Private Sub WriteAdminAlone(Optional ByVal Users As FileTypes = FileTypes.UsersList2_0)
        If Users = FileTypes.UsersList1_1 Then
            ' The 1.1 layout has no Level and no encrypted password; only the name is set.
            Samples.Put(Path("Users.FFA"), New UsersList1_1 With {.FileVersion = "1.1", .Users = {New User1_1 With {.Name = "Admin"}}})
        Else
            Samples.Put(Path("Users.FFA"), New UsersList2_0 With {.FileVersion = "2.0", .Users = {New User2_0 With {.Name = "Admin"}}})
        End If
    End Sub

    <Theory>
    <InlineData(FileTypes.List1_0, FileTypes.UsersList2_0)> <InlineData(FileTypes.List1_1, FileTypes.UsersList2_0)>
    <InlineData(FileTypes.List2_0, FileTypes.UsersList2_0)> <InlineData(FileTypes.List1_0, FileTypes.UsersList1_1)>
    Public Sub Check_GivesListItemsWhoseAdderIsNotInTheInstalledUsersFileToItsFirstUser(ByVal Kind As FileTypes, ByVal Users As FileTypes)
        Start()
        WriteAdminAlone(Users)
        Samples.Write(Kind, Path("List.FFA"))
        Form.txtpath.Text = Path("List.FFA")
        ' Every message box shown during Check is answered Yes.
        Dim Seen = Dialogs.WithAnswers(Sub() Click("cmdcheck"), Sub(f) Dialogs.Click(f, "Yes"))
        ' One prompt for the path and one for the user, since the list's items point at
        ' nonexistent f0 and d0 and were added by bob, who is not in the Admin-only users file.
        Assert.Equal(2, Seen.Count)
        Assert.Contains("Unable to find the path", Log())
        Assert.Contains("Unable to find the user", Log())
        Assert.Contains("            Corrected", Log())
        Info(Path("List.FFA"))
        Click("cmddetails")
        ' After Check, the adder of both items has become Admin, the first user in the installed
        ' file.
        Assert.Contains("f0    " & Dir & "\f0    Admin", Log())
        Assert.Contains("d0    " & Dir & "    Admin", Log())
    End Sub

    <Fact>
    Public Sub Check_CancelledLeavesThePathAndBrowseUsable()
        Start()
        WriteAdminAlone()
        Samples.Write(FileTypes.List1_1, Path("List.FFA"))
        Form.txtpath.Text = Path("List.FFA")
        ' Each prompt is answered Cancel, so the check stops early.
        Dialogs.WithAnswers(Sub() Click("cmdcheck"), Sub(f) Dialogs.Click(f, "Cancel"))
        Assert.True(Form.txtpath.Enabled)
        Assert.True(Control("cmdbrowse").Enabled)
    End Sub

    <Fact>
    Public Sub Full_RunsInfoDetailsAndCheck()
        Start()
        Samples.Write(FileTypes.UsersList2_0, Path("Users.FFA"))
        Form.txtpath.Text = Path("Users.FFA")
        ' Full runs Information, Details and Check in turn, and each of the three assertions below
        ' matches a line from one of them.
        Click("cmdfull")
        Assert.Contains("The last user is: bob", Log())
        Assert.Contains("    List of the users:", Log())
        Assert.Contains("The password of the user is correct", Log())
    End Sub

    <Fact>
    Public Sub CreateBackup_PacksAListAndAUsersFileOfOneVersion()
        Start()
        Samples.Write(FileTypes.List2_0, Path("List.FFA"))
        Samples.Write(FileTypes.UsersList2_0, Path("Users.FFA"))
        ' The target already holds 5000 zero bytes, so saving goes through the overwrite prompt
        ' and the length check below shows the old bytes did not remain.
        IO.File.WriteAllBytes(Path("b.FFAB"), New Byte(4999) {})
        ' The three dialogs open the list, open the users file and save the backup.
        Assert.Equal(3, Answer(Sub() Click("cmdcreatebackup"), Path("List.FFA"), Path("Users.FFA"), Path("b.FFAB")))
        Dim Bak As BackUp2_0 = Samples.Get(Path("b.FFAB"), New BackUp2_0)
        ' f0 is the list's first file, and bob is the users file's last user.
        Assert.Equal({"f0", "bob"}, {Bak.List.Files(0).Name, Bak.Users.LastUser.Name})
        Assert.Equal(FileTypes.BackUp2_0, Info(Path("b.FFAB")))
        ' A reference backup of the same version gives the size a packed backup must have.
        Samples.Write(FileTypes.BackUp2_0, Path("s.FFAB"))
        Assert.Equal(New IO.FileInfo(Path("s.FFAB")).Length, New IO.FileInfo(Path("b.FFAB")).Length)
    End Sub

    <Fact>
    Public Sub CreateBackup_RefusesTwoFilesOfNoVersionFound()
        Start()
        ' Both files contain plain text, so neither has a version FileTools can detect.
        Samples.Write(FileTypes.Unknown, Path("a"))
        Samples.Write(FileTypes.Unknown, Path("b"))
        Assert.Equal(2, Answer(Sub() Click("cmdcreatebackup"), Path("a"), Path("b"), Path("b.FFAB")))
        Assert.Contains("The files versions are different!", Log())
    End Sub

    <Theory>
    <InlineData(FileTypes.BackUp1_0)> <InlineData(FileTypes.BackUp1_2)> <InlineData(FileTypes.BackUp2_0)>
    Public Sub UnpackBackup_WritesItsListAndUsersFile(ByVal Kind As FileTypes)
        Start()
        Samples.Write(Kind, Path("b.FFAB"))
        ' The FileTypes values run from List1_0 = 1 through the UsersList values to the BackUp
        ' values, so subtracting 8 gives the same version's list and subtracting 4 gives its users
        ' file; for example, BackUp1_0 = 9 gives List1_0 = 1 and UsersList1_0 = 5.
        Samples.Write(Kind - 8, Path("List.FFA"))
        Samples.Write(Kind - 4, Path("Users.FFA"))
        Info(Path("b.FFAB"))
        ' Both targets are pre-filled with 5000 zero bytes, so exact byte equality proves they
        ' were fully overwritten.
        IO.File.WriteAllBytes(Path("l.FFA"), New Byte(4999) {})
        IO.File.WriteAllBytes(Path("u.FFA"), New Byte(4999) {})
        Assert.Equal(2, Answer(Sub() Click("cmdunpackbackup"), Path("l.FFA"), Path("u.FFA")))
        Assert.Equal(IO.File.ReadAllBytes(Path("List.FFA")), IO.File.ReadAllBytes(Path("l.FFA")))
        Assert.Equal(IO.File.ReadAllBytes(Path("Users.FFA")), IO.File.ReadAllBytes(Path("u.FFA")))
    End Sub

    <Theory>
    <InlineData(FileTypes.List2_0, "mnulist1_0", FileTypes.List1_0)>
    <InlineData(FileTypes.List1_0, "mnulist1_1", FileTypes.List1_1)>
    <InlineData(FileTypes.List2_0, "mnulist1_2", FileTypes.List1_2)>
    <InlineData(FileTypes.List1_0, "mnulist2_0", FileTypes.List2_0)>
    <InlineData(FileTypes.List1_1, "mnulist2_0", FileTypes.List2_0)>
    <InlineData(FileTypes.List1_2, "mnulist2_0", FileTypes.List2_0)>
    <InlineData(FileTypes.UsersList1_2, "mnuusers1_0", FileTypes.UsersList1_0)>
    <InlineData(FileTypes.UsersList2_0, "mnuusers1_0", FileTypes.UsersList1_0)>
    <InlineData(FileTypes.UsersList2_0, "mnuusers1_1", FileTypes.UsersList1_1)>
    <InlineData(FileTypes.UsersList1_0, "mnuusers1_2", FileTypes.UsersList1_2)>
    <InlineData(FileTypes.UsersList1_1, "mnuusers2_0", FileTypes.UsersList2_0)>
    <InlineData(FileTypes.Library1_1, "mnulib1_0", FileTypes.Library1_0)>
    <InlineData(FileTypes.Library1_0, "mnulib1_1", FileTypes.Library1_1)>
    Public Sub Convert_WritesTheVersionOfTheMenuItem(ByVal Kind As FileTypes, ByVal Item As String, ByVal Target As FileTypes)
        Start()
        Samples.Write(Kind, Path("in"))
        Form.txtpath.Text = Path("in")
        Click("cmdupdate")
        ' The conversion menu items are non-public properties of frmmain.
        Dim MenuItem = CType(GetType(frmmain).GetProperty(Item, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), ToolStripMenuItem)
        ' Update enables only the conversions that apply to the detected kind.
        Assert.True(MenuItem.Enabled)
        ' With cmdlineUpdate set, the conversion writes straight to OutputPath, so no save dialog
        ' needs answering.
        Form.cmdlineUpdate = True
        Form.OutputPath = Path("out")
        MenuItem.PerformClick()
        Assert.Equal(Target, Info(Path("out")))
        ' Describe decrypts 2.0 passwords, so the source and the converted file compare as equal
        ' text even when their layouts differ.
        Assert.Equal(Samples.Describe(Path("in"), Kind), Samples.Describe(Path("out"), Target))
    End Sub

    <Fact>
    Public Sub Convert_ToUsers1_0KeepsThePasswordOfTheFirstUser()
        Start()
        Samples.Write(FileTypes.UsersList2_0, Path("in"))
        Dim Data As UsersList2_0 = Samples.Get(Path("in"), New UsersList2_0)
        ' The first user's password is encrypted as index 0, so D is 2; the 1.0 file read back
        ' below holds it unencrypted.
        Data.Users(0).PWD = Crypt("s3cret", 2, True)
        Samples.Put(Path("in"), Data)
        Form.txtpath.Text = Path("in")
        Click("cmdupdate")
        Form.cmdlineUpdate = True
        Form.OutputPath = Path("out")
        CType(GetType(frmmain).GetProperty("mnuusers1_0", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Form), ToolStripMenuItem).PerformClick()
        Assert.Equal("s3cret", CType(Samples.Get(Path("out"), New UsersList1_0), UsersList1_0).Users(0).PWD)
    End Sub

    ''' <summary>
    ''' The installer's update converts Users.FFA and List.FFA in place, with no dialog, and leaves
    ''' files that are 2.0 already as they are.
    ''' </summary>
    <Fact>
    Public Sub Update_ConvertsUsersAndListTo2_0InPlaceFromOutside()
        ' A separate instance that is never shown, as the installer uses it; Using disposes it at
        ' the end.
        Using Tool As New frmmain
            Tool.cmdlineUpdate = True
            ' Two files need converting and two are 2.0 already and must stay untouched.
            For Each Kind In {FileTypes.UsersList1_1, FileTypes.List1_1, FileTypes.UsersList2_0, FileTypes.List2_0}
                ' Each file is named by its enum number, so UsersList1_1 becomes 6.FFA and List1_1
                ' becomes 2.FFA.
                Samples.Write(Kind, Path(CInt(Kind) & ".FFA"))
                ' DataType is set directly instead of running Information.
                Tool.DataType = Kind
                Tool.txtpath.Text = Path(CInt(Kind) & ".FFA")
                Tool.OutputPath = Tool.txtpath.Text
                ' Every kind up to List2_0 is a list; the rest here are users files.
                If Kind <= FileTypes.List2_0 Then Tool.mnulist2_0_Click(Nothing, EventArgs.Empty) Else Tool.mnuusers2_0_Click(Nothing, EventArgs.Empty)
            Next
        End Using
        For Each Kind In {FileTypes.UsersList2_0, FileTypes.List2_0}
            Samples.Write(Kind, Path(CInt(Kind) & ".new"))
            ' Fresh 2.0 samples must match all four files byte for byte, both the converted ones
            ' and the untouched ones.
            Assert.Equal(IO.File.ReadAllBytes(Path(CInt(Kind) & ".new")), IO.File.ReadAllBytes(Path(CInt(Kind) & ".FFA")))
        Next
        ' 6.FFA started as a 1.1 users file.
        Dim Users As UsersList2_0 = Samples.Get(Path("6.FFA"), New UsersList2_0)
        Assert.Equal({"2.0", "Admin", "bob"}, {Users.FileVersion, Crypt(Users.Users(0).PWD, 2, False), Users.LastUser.Name})
        Assert.Equal({0D, 1D}, {Users.Users(0).Level, Users.Users(1).Level})
        ' bob is user 1, so his password decrypts with D = 3.
        Assert.Equal("pw", Crypt(Users.LastUser.PWD, 3, False))
        ' The folder's adder has an empty password because Samples writes none for folders.
        Assert.Equal("f0 " & Dir & "\f0 bob pw;d0 " & Dir & " bob ;", Samples.Describe(Path("2.FFA"), FileTypes.List2_0))
    End Sub

    <Fact>
    Public Sub NoteAndClear_AddToAndEmptyTheLog()
        Start()
        Click("cmdnote")
        Assert.EndsWith("This program searches errors in FilesAndFoldres Access data files and try to repaire them", Log())
        Click("cmdclear")
        ' An empty list joins to an empty string.
        Assert.Equal("", Log())
    End Sub

    <Fact>
    Public Sub Paint_DrawsWithTheGraphicsItIsGiven()
        Start()
        Using Picture As New Drawing.Bitmap(100, 100), G As Drawing.Graphics = Drawing.Graphics.FromImage(Picture)
            ' OnPaint is protected, so it is invoked through reflection with a Graphics that draws
            ' onto the bitmap.
            GetType(Form).GetMethod("OnPaint", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Form, {New PaintEventArgs(G, New Drawing.Rectangle(0, 0, 100, 100))})
            ' A new Bitmap starts fully transparent, so an opaque black centre pixel shows that
            ' the form painted there.
            Assert.Equal(Drawing.Color.Black.ToArgb(), Picture.GetPixel(50, 50).ToArgb())
        End Using
    End Sub

    <Theory>
    <InlineData(0, "FileTools", "Information", "Completed")>
    <InlineData(1, "Strumenti per file", "Informazioni", "Completato")>
    Public Sub Start_ShowsTheLanguageOfTheRegistry(ByVal Language As Integer, ByVal Title As String, ByVal Info As String, ByVal Done As String)
        Start(Language)
        ' Both the title and the button caption must follow the Language value that Start wrote.
        Assert.Equal({Title, Info}, {Form.Text, Control("cmdinfo").Text})
        ' Even the completion line of the startup log is translated.
        Assert.EndsWith(Done, Log())
    End Sub

End Class

' Tests the program's own user accounts by driving the Users › Manage and Users › Log-In windows.
' Each test starts the program, which logs in as Admin. Manage opens the users manager and runs a
' test's steps on it, and AddUser fills that manager to create an account. LogInAs then switches
' accounts through the log-in window. Every window these steps open is answered by a handler that
' passes itself into nested Dialogs.WithAnswers calls, so windows opened from inside other windows
' are answered too. Each test reads the state it checks before its windows close, and the main
' form is always closed in Finally.
Imports FilesAndFolders_Access

''' <summary>
''' Users › Manage and Users › Log-In: the program's own user accounts (Users.FFA).
''' </summary>
Public Class UsersTests

    Private Shared Sub Press(ByVal Form As Form, ByVal Name As String)
        CType(Ffa.Part(Form, Name), Button).PerformClick()
    End Sub

    ''' <summary>
    ''' Opens Users › Manage, runs Action on the manager (its password windows are answered with
    ''' Password, its messages with OK) and closes it.
    ''' </summary>
    Private Shared Sub Manage(ByVal Main As frmmain, ByVal Password As String, ByVal Action As Action(Of Form))
        ' Answer is declared before it is assigned so the lambda can refer to itself and hand
        ' itself to the nested WithAnswers call below.
        Dim Answer As Action(Of Form) = Nothing
        Answer = Sub(f)
                     If TypeOf f Is frmconfPWD Then
                         ' One window asks each time: it is answered again when shown again.
                         Dim Confirm As Action = Sub()
                                                     CType(Ffa.Part(f, "txtPWD"), Control).Text = Password
                                                     Press(f, "cmdconfirm")
                                                 End Sub
                         ' The same password window can be shown again after it is hidden, so each
                         ' time it becomes visible the answer is posted with BeginInvoke and runs
                         ' once the show has finished, not inside the VisibleChanged event.
                         AddHandler f.VisibleChanged, Sub() If f.Visible Then f.BeginInvoke(Confirm)
                         ' The first showing is answered at once; the handler only covers later
                         ' showings.
                         Confirm()
                     ElseIf TypeOf f Is frmusersmanager Then
                         ' Windows opened by the test's steps inside the manager, such as password
                         ' confirmations and messages, come back to this same handler.
                         Dialogs.WithAnswers(Sub() Action(f), Answer)
                         ' The manager is closed by its own button after Action, so any state a
                         ' test wants must be copied out inside Action.
                         Press(f, "cmdclose")
                     ElseIf TypeName(f) = "MessageBoxForm" Then
                         Dialogs.Click(f, "OK")
                     End If
                 End Sub
        Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ManageToolStripMenuItem"), Answer)
    End Sub

    ''' <summary>Adds the user Name with the password pw (New, then Apply).</summary>
    Private Shared Sub AddUser(ByVal Manager As Form, ByVal Name As String, Optional ByVal AutoLogIn As Boolean = False)
        CType(Ffa.Part(Manager, "txtname"), Control).Text = Name
        CType(Ffa.Part(Manager, "txtpwd"), Control).Text = "pw"
        CType(Ffa.Part(Manager, "chkloadlist"), CheckBox).Checked = True
        CType(Ffa.Part(Manager, "chkautologin"), CheckBox).Checked = AutoLogIn
        ' New starts the account from the filled fields, and Apply then stores it.
        Press(Manager, "cmdnew")
        Press(Manager, "cmdapply")
    End Sub

    ''' <summary>
    ''' Users › Log-In, Yes to log out first, then the log-in window with Name and Password (left as
    ''' the window fills them when Name is Nothing); a refused log-in closes the window.
    ''' </summary>
    Private Shared Sub LogInAs(ByVal Main As frmmain, ByVal Name As String, Optional ByVal Password As String = Nothing)
        Dim Answer As Action(Of Form) = Nothing
        Answer = Sub(f)
                     If TypeOf f Is frmlogwin Then
                         If Name IsNot Nothing Then
                             CType(Ffa.Part(f, "cmbname"), Control).Text = Name
                             CType(Ffa.Part(f, "txtpwd"), Control).Text = Password
                         End If
                         ' Any window that LogIn opens, such as a question or a refusal message,
                         ' is answered by this same handler.
                         Dialogs.WithAnswers(Sub() Dialogs.Click(f, "LogIn"), Answer)
                         ' A successful log-in hides the window, so if it is still shown here the
                         ' log-in was refused and the window is closed.
                         If f.Visible Then Dialogs.Click(f, "Close")
                     ElseIf f.Visible Then
                         ' The & of a mnemonic is stripped before the texts are compared. The
                         ' log-out question gets Yes, and any other window gets OK.
                         Dialogs.Click(f, If(f.Controls.OfType(Of Button)().Any(Function(b) b.Text.Replace("&", "") = "Yes"), "Yes", "OK"))
                     End If
                 End Sub
        Dialogs.WithAnswers(Sub() Ffa.Click(Main, "LogInToolStripMenuItem"), Answer)
    End Sub

    <Fact>
    Public Sub Apply_LeavesThePasswordsAsTheLogInComparesThem()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            ' Each password window the manager opens is answered with pw.
            Manage(Main, "pw", Sub(f) AddUser(f, "bob"))
            ' Logging back in as Admin first checks that Apply left Admin's own password as the
            ' log-in expects it.
            LogInAs(Main, "Admin", "Admin")
            Assert.Equal("Admin", Main.LoggedUser.Name)
            LogInAs(Main, "bob", "pw")
            Assert.True(Main.Logged)
            Assert.Equal("bob", Main.LoggedUser.Name)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AutoLogIn_FillsTheUsersOwnPassword()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Manage(Main, "pw", Sub(f) AddUser(f, "bob", True))
            LogInAs(Main, "bob", "pw")
            ' With Name Nothing, the name and password stay as the window fills them, so this
            ' log-in only succeeds if auto log-in filled in bob's own password.
            LogInAs(Main, Nothing)
            Assert.True(Main.Logged)
            Assert.Equal("bob", Main.LoggedUser.Name)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Edit_ShowsTheNewNameInTheList()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Users As New List(Of String)
            Manage(Main, "pw", Sub(f)
                                   AddUser(f, "bob")
                                   ' Index 1 is bob, because Admin is always first in the list, as
                                   ' the expected {"Admin", "robert"} shows.
                                   CType(Ffa.Part(f, "lstusers"), ListBox).SelectedIndex = 1
                                   CType(Ffa.Part(f, "txtname"), Control).Text = "robert"
                                   Press(f, "cmdedit")
                                   ' The items are copied while the manager is still open, because
                                   ' Manage closes it after this Action.
                                   Users.AddRange(CType(Ffa.Part(f, "lstusers"), ListBox).Items.Cast(Of String)())
                               End Sub)
            Assert.Equal({"Admin", "robert"}, Users)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Edit_RefusesALevelAboveTheUsersOwnAsNewDoes()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Manage(Main, "pw", Sub(f)
                                   CType(Ffa.Part(f, "chkLoadUsers"), CheckBox).Checked = True
                                   ' The level is set before AddUser, which does not touch it.
                                   ' This gives boss level 2 and then bob level 3.
                                   CType(Ffa.Part(f, "txtlevel"), NumericUpDown).Value = 2
                                   AddUser(f, "boss")
                                   CType(Ffa.Part(f, "txtlevel"), NumericUpDown).Value = 3
                                   AddUser(f, "bob")
                               End Sub)
            ' The second Manage runs as boss, so the level rule is checked against boss's own
            ' level 2.
            LogInAs(Main, "boss", "pw")
            Dim Level As String = Nothing
            Manage(Main, "pw", Sub(f)
                                   ' The list then reads Admin, boss, bob, so index 2 is bob.
                                   CType(Ffa.Part(f, "lstusers"), ListBox).SelectedIndex = 2
                                   CType(Ffa.Part(f, "txtname"), Control).Text = "bob"
                                   CType(Ffa.Part(f, "txtpwd"), Control).Text = "pw"
                                   CType(Ffa.Part(f, "txtlevel"), NumericUpDown).Value = 1
                                   Press(f, "cmdedit")
                                   ' Row 2 of the details matches bob, and sub-item 19 is read as
                                   ' the level. Expecting "3" means the edit to level 1 was
                                   ' refused and the old level kept.
                                   Level = CType(Ffa.Part(f, "lstdetails"), ListView).Items(2).SubItems(19).Text
                               End Sub)
            Assert.Equal("3", Level)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClick_ShowsThePasswordOfTheUsersOwnAccountOnly()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Passwords As New List(Of String)
            Manage(Main, "pw", Sub(f)
                                   AddUser(f, "bob")
                                   Dim Users As ListBox = CType(Ffa.Part(f, "lstusers"), ListBox)
                                   For Each i As Integer In {1, 0}
                                       Users.SelectedIndex = i
                                       ' OnDoubleClick is protected on Control, so it is called
                                       ' through reflection to raise DoubleClick the way a real
                                       ' double-click would.
                                       GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Users, {EventArgs.Empty})
                                       Passwords.Add(CType(Ffa.Part(f, "txtpwd"), Control).Text)
                                   Next
                               End Sub)
            ' bob at index 1 leaves the password box empty, while Admin, the logged-in user, sees
            ' its own password.
            Assert.Equal({"", "Admin"}, Passwords)
        Finally
            Main.Close()
        End Try
    End Sub
End Class

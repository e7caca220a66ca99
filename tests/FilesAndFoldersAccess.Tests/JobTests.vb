' Drives the main window's menu jobs end to end. Each test starts the program on fresh data
' through Ffa.Start and triggers one menu item, button or handler. A callback passed to
' Dialogs.WithAnswers answers each window that opens. The test then checks window contents, the
' log, saved files or page counts. The editor helpers nest: InEditor opens the access editor
' through Change access, AddRule clicks Add rule inside it, and SaveRule fills and saves the
' new-rule window, so they are called from within one another in that order. Each test closes the
' main window in Finally, so the next Start resets the default windows and begins anew.
Imports FilesAndFolders_Access

''' <summary>
''' The jobs of the main window, each through its own menu handler.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' The cast to Object makes the Text read late-bound, so it works for whatever control or item
    ''' type Part returns.
    ''' </summary>
    Private Shared Function Text(ByVal Form As Form, ByVal Name As String) As String
        Return CType(Ffa.Part(Form, Name), Object).Text
    End Function

    ''' <summary>
    ''' The wrong-password click runs inside its own WithAnswers, so the message it raises comes
    ''' back to this same answer and is counted. Close is then clicked, so Start returns with nobody
    ''' logged in.
    ''' </summary>
    <Fact>
    Public Sub LogIn_RefusesAWrongPassword()
        Dim Messages As Integer = 0
        ' Declared first and assigned afterwards, so the lambda can pass itself as the answer of
        ' the nested WithAnswers call.
        Dim Answer As Action(Of Form) = Nothing
        Answer = Sub(f)
                     If TypeOf f Is frmmain Then Return
                     If TypeOf f Is frmlogwin Then
                         CType(Ffa.Part(f, "cmbname"), Control).Text = "Admin"
                         ' Differs in case from the Admin password WriteData stored; the test
                         ' expects this to be refused.
                         CType(Ffa.Part(f, "txtpwd"), Control).Text = "admin"
                         Dialogs.WithAnswers(Sub() Dialogs.Click(f, "LogIn"), Answer)
                         Dialogs.Click(f, "Close")
                     Else
                         ' Every window other than the main and log-in windows is taken for a
                         ' message, and each one counts toward the two expected.
                         Messages += 1
                         Dialogs.Click(f, "OK")
                     End If
                 End Sub
        Dim Main As frmmain = Ffa.Start(0, Answer)
        Try
            ' With the log-in refused and closed, nobody is logged and the logged user's name is
            ' empty.
            Assert.False(Main.Logged)
            Assert.Equal("", Main.LoggedUser.Name)
            ' The wrong password, then the list that cannot be loaded without a log-in.
            Assert.Equal(2, Messages)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub ViewLog_ShowsTheSessionLogAndItsNewLines()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Ffa.Click(Main, "ViewLogToolStripMenuItem")
            Dim Log As Form = Ffa.Window("frmlog")
            Dim Lines As ListBox = CType(Ffa.Part(Log, "lstlog"), ListBox)
            ' Clicked outside WithAnswers, the log window does not block; it stays open and
            ' visible.
            Assert.True(Log.Visible)
            Assert.Equal(Main.Log, Lines.Items.Cast(Of String)())
            ' Logging out raises a message answered with OK. The still-open log window must then
            ' match the longer log, so new lines reach it while it is shown.
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "LogOutToolStripMenuItem"), Sub(f) Dialogs.Click(f, "OK"))
            Assert.False(Main.Logged)
            Assert.Equal(Main.Log, Lines.Items.Cast(Of String)())
            Assert.EndsWith(" - Logged out.", Main.Log.Last())
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SaveLog_WritesTheSessionLogToTheChosenFileWhenTheProgramCloses()
        ' LangID 1 makes the log lines Italian, which the Contains check below relies on.
        Dim Main As frmmain = Ffa.Start(1)
        Dim Path As String = IO.Path.Combine(Main.ProgPath, "session.log")
        Try
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SaveLogToolStripMenuItem"), Sub(f) Ffa.ChooseFile(f, Path))
        Finally
            ' The file is written only when the program closes, so it is read after Main.Close.
            Main.Close()
        End Try
        Assert.Equal(Main.Log, IO.File.ReadAllLines(Path))
        ' This is the Italian line logged when the list is loaded at start.
        Assert.Contains(" - Lista caricata.", IO.File.ReadAllText(Path))
    End Sub

    <Fact>
    Public Sub SaveLog_CancelledLeavesSavingOffAndTheNextSaveLogAsksAgain()
        Dim Main As frmmain = Ffa.Start(0)
        Dim Path As String = IO.Path.Combine(Main.ProgPath, "session.log")
        Try
            ' Cancelling the file window must leave log saving off.
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SaveLogToolStripMenuItem"), Sub(f) Dialogs.Click(f, "Cancel"))
            Assert.False(Main.SaveLog)
            ' Seen holds the windows handed to the answer. Exactly one means the second Save log
            ' asked for a file again and showed nothing else.
            Dim Seen = Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SaveLogToolStripMenuItem"), Sub(f) Ffa.ChooseFile(f, Path))
            Assert.Single(Seen)
        Finally
            Main.Close()
        End Try
        Assert.Equal(Main.Log, IO.File.ReadAllLines(Path))
    End Sub

    <Fact>
    Public Sub LogInInformation_ShowsTheLoggedUserAndItsRights()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim User As String = ""
            Dim Rights As New List(Of String)
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "LogInInformationToolStripMenuItem"),
                                Sub(f)
                                    ' Read before Close, while the information window is still
                                    ' open.
                                    User = Text(f, "lbluser")
                                    Rights.AddRange(CType(Ffa.Part(f, "lstrights"), CheckedListBox).CheckedItems.Cast(Of String)())
                                    Dialogs.Click(f, "Close")
                                End Sub)
            Assert.Equal("Admin", User)
            ' WriteData grants Admin fourteen rights, and all of them must be ticked; Auto Log-In
            ' is not one of them.
            Assert.Equal(14, Rights.Count)
            Assert.Contains("Can use the Sid Manager", Rights)
            Assert.DoesNotContain("Auto Log-In", Rights)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintPage_PrintsEveryRowOfTheListOnAsManyPagesAsNeeded()
        ' 120 missing files give 120 rows. At 49 rows a page that makes 49, 49 and 22, so three
        ' pages.
        Dim Main As frmmain = Ffa.Start(0, Nothing, 120)
        Try
            ' The list's own PrintPage handler, called as Print list's Document.Print() calls it, on
            ' pages of 650 units between the margins (49 rows each); Mono prints only with a printer.
            Dim PrintPage As Reflection.MethodInfo = GetType(frmmain).GetMethod("Document_PrintPage", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim Pages As Integer = 0
            ' Page and LineN are the counters the handler carries from page to page; they are
            ' reset so printing begins at the first row.
            Main.Page = 1
            Main.LineN = 0
            Using Sheet As New Drawing.Bitmap(1100, 850), Graphics As Drawing.Graphics = Drawing.Graphics.FromImage(Sheet)
                Dim Seen = Dialogs.WithAnswers(Sub()
                                                   Dim e As Drawing.Printing.PrintPageEventArgs
                                                   Do
                                                       ' A fresh event args each round, as PrintDocument
                                                       ' gives. The 900 by 650 margin box sits inside the
                                                       ' 1100 by 850 sheet.
                                                       e = New Drawing.Printing.PrintPageEventArgs(Graphics, New Drawing.Rectangle(100, 100, 900, 650), New Drawing.Rectangle(0, 0, 1100, 850), Nothing)
                                                       PrintPage.Invoke(Main, {Ffa.Part(Main, "Document"), e})
                                                       Pages += 1
                                                   Loop While e.HasMorePages
                                               End Sub, Sub(f) Dialogs.Click(f, "Cancel"))
                ' No window may open while printing; any that did would be cancelled and would
                ' appear in Seen.
                Assert.Empty(Seen)
            End Using
            Assert.Equal(3, Pages)
            ' LineN ends at the row count, so every row was printed exactly once.
            Assert.Equal(120, Main.LineN)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub DoubleClick_OpensTheAccessEditorForTheRow()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            ' A row of an existing file as Add file shows it where its access list can be read.
            Dim Rows As ListView = CType(Ffa.Part(Main, "lstlist"), ListView)
            Dim Path As String = IO.Path.Combine(Main.ProgPath, "BIG.FFA")
            ' The path points to a file WriteData created, so the editor opens a real file.
            Rows.Items.Add(New ListViewItem({"BIG.FFA", Path, "File", "3", "Admin"})).Selected = True
            Dim Shown As String = ""
            ' Mono cannot read the access list: its error windows are answered with Continue.
            Dialogs.WithAnswers(Sub() GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Rows, {EventArgs.Empty}),
                                Sub(f)
                                    If TypeName(f) = "MsgError" Then Dialogs.Click(f, "Continue") : Return
                                    ' AfterLoad defers the read until the editor's Load is over,
                                    ' past any error window that Load raised.
                                    Ffa.AfterLoad(f, Sub()
                                                         Shown = Text(f, "txtpath")
                                                         Dialogs.Click(f, "Cancel")
                                                     End Sub)
                                End Sub)
            Assert.Equal(Path, Shown)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EditRule_ShowsTheUserOfTheEditedRule()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Row As ListViewItem = Nothing
            ' Mono cannot read or change the access list: its error windows are answered with Continue.
            InEditor(Main, Sub(f)
                               Dim Rules As ListView = CType(Ffa.Part(f, "lstrules"), ListView)
                               ' A selected rule row gives Edit a rule to change.
                               Rules.Items.Add(New ListViewItem({"Read", "Allow", "131209", "Everyone"})).Selected = True
                               Dialogs.WithAnswers(Sub() CType(Ffa.Part(f, "cmdedit"), Button).PerformClick(),
                                                   Sub(o)
                                                       If TypeName(o) = "MsgError" Then
                                                           Dialogs.Click(o, "Continue")
                                                       ElseIf TypeName(o) = "MessageBoxForm" Then
                                                           ' The confirmation question is answered Yes, so the
                                                           ' edit goes ahead.
                                                           Dialogs.Click(o, "Yes")
                                                       Else
                                                           SaveRule(o, "Modify", "Allow")
                                                       End If
                                                   End Sub)
                               ' The edited rule is expected as the last row of the list.
                               Row = Rules.Items(Rules.Items.Count - 1)
                           End Sub)
            ' The rule must become Modify/Allow for the logged user. The editor's own SIDName
            ' gives that user's name from UserID, S-1-5-18 as set by Start.
            Assert.Equal({"Modify", "Allow", "197055", CType(Ffa.Window("frmACLEditor"), frmACLEditor).SIDName(Main.UserID)}, Row.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))
        Finally
            Main.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the access editor on a file row as Change access does and runs Action on it once loaded;
    ''' Mono's errors on reading the access list are answered with Continue (later ones by Action).
    ''' </summary>
    Private Shared Sub InEditor(ByVal Main As frmmain, ByVal Action As Action(Of Form))
        ' A selected row for BIG.FFA gives Change access a file to open.
        CType(Ffa.Part(Main, "lstlist"), ListView).Items.Add(New ListViewItem({"BIG.FFA", IO.Path.Combine(Main.ProgPath, "BIG.FFA"), "File", "3", "Admin"})).Selected = True
        ' Set once the editor has loaded. From then on, error windows are left to the answers
        ' Action installs, instead of being continued here.
        Dim Loaded As Boolean = False
        Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ChangeAccessToolStripMenuItem"),
                            Sub(f)
                                ' Windows other than errors and the editor, such as the new-rule
                                ' window, reach their answer through Action's nested WithAnswers
                                ' calls.
                                If TypeName(f) = "MsgError" AndAlso Not Loaded Then Dialogs.Click(f, "Continue")
                                If TypeOf f Is frmACLEditor Then Ffa.AfterLoad(f, Sub()
                                                                                      Loaded = True
                                                                                      Action(f)
                                                                                      ' Cancel closes the editor after Action, so the
                                                                                      ' Change access click can return.
                                                                                      Dialogs.Click(f, "Cancel")
                                                                                  End Sub)
                            End Sub)
    End Sub

    ''' <summary>
    ''' Clicks Add rule of the editor: the new-rule window goes to Answer, Mono's errors to Continue.
    ''' </summary>
    Private Shared Sub AddRule(ByVal Editor As Form, ByVal Answer As Action(Of Form))
        ' Error windows get Continue; any other window is handed to Answer.
        Dialogs.WithAnswers(Sub() CType(Ffa.Part(Editor, "cmdadd"), Button).PerformClick(),
                            Sub(f) If TypeName(f) = "MsgError" Then Dialogs.Click(f, "Continue") Else Answer(f))
    End Sub

    ''' <summary>
    ''' Items are picked by their text, so Event and Type must match the combo items exactly.
    ''' </summary>
    Private Shared Sub SaveRule(ByVal Form As Form, ByVal [Event] As String, ByVal Type As String)
        CType(Ffa.Part(Form, "cmbevent"), ComboBox).SelectedItem = [Event]
        CType(Ffa.Part(Form, "cmbtype"), ComboBox).SelectedItem = Type
        CType(Ffa.Part(Form, "cmdsave"), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Export_WritesTheRulesTheEditorShows()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            ' The access list as the editor reads it on Windows: a rule for Everyone.
            Main.FileAcc = New Security.AccessControl.FileSecurity
            ' The editor opens with this one Everyone rule already in its list.
            Main.FileAcc.AddAccessRule(New Security.AccessControl.FileSystemAccessRule(Main.Everyone, Security.AccessControl.FileSystemRights.Read, Security.AccessControl.AccessControlType.Allow))
            Dim Path As String = IO.Path.Combine(Main.ProgPath, "BIG.acl")
            Dim Rows As New List(Of String)
            InEditor(Main, Sub(f)
                               ' A Modify rule added through the new-rule window goes to the
                               ' logged user.
                               AddRule(f, Sub(r) SaveRule(r, "Modify", "Allow"))
                               Dialogs.WithAnswers(Sub() CType(Ffa.Part(f, "cmdexport"), Button).PerformClick(), Sub(o) Ffa.ChooseFile(o, Path))
                               ' Importing the exported file back must end with exactly the two
                               ' rules. This shows the export wrote what the editor showed, and
                               ' the import did not double the list.
                               Dialogs.WithAnswers(Sub() CType(Ffa.Part(f, "cmdimport"), Button).PerformClick(), Sub(o) Ffa.ChooseFile(o, Path))
                               Rows.AddRange(CType(Ffa.Part(f, "lstrules"), ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(c) c.Text))))
                           End Sub)
            ' NT AUTHORITY\SYSTEM is the account name of S-1-5-18, the user Start sets.
            Assert.Equal({"Read|Allow|131209|Everyone", "Modify|Allow|197055|NT AUTHORITY\SYSTEM"}, Rows)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NewRule_ForEveryoneThatFailsLeavesTheUserAsItWas()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            InEditor(Main, Sub(f) AddRule(f, Sub(r)
                                                  ' Everyone is ticked with Modify chosen but no type.
                                                  CType(Ffa.Part(r, "chkeveryone"), CheckBox).Checked = True
                                                  CType(Ffa.Part(r, "cmbevent"), ComboBox).SelectedItem = "Modify"
                                                  ' With no type chosen, its error is passed over once (and the
                                                  ' warning answered), then cancelled.
                                                  Dim Errors As Integer = 0
                                                  Dialogs.WithAnswers(Sub() CType(Ffa.Part(r, "cmdsave"), Button).PerformClick(),
                                                                      Sub(o)
                                                                          If TypeName(o) <> "MsgError" Then Dialogs.Click(o, "Yes") : Return
                                                                          Errors += 1
                                                                          ' The first error gets Continue and the second gets
                                                                          ' Cancel, which ends the failing save.
                                                                          Dialogs.Click(o, If(Errors = 1, "Continue", "Cancel"))
                                                                      End Sub)
                                                  Dialogs.Click(r, "Close")
                                              End Sub))
            ' After the failed save for Everyone, UserID must still be the S-1-5-18 set by Start.
            Assert.Equal("S-1-5-18", Main.UserID.Value)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub NewRule_ClosedByItsWindowAddsNoRule()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Rows As Integer = 0
            InEditor(Main, Sub(f)
                               AddRule(f, Sub(r) SaveRule(r, "Modify", "Allow"))
                               ' The second new-rule window is closed by its own window, not
                               ' saved.
                               AddRule(f, Sub(r) r.Close())
                               Rows = CType(Ffa.Part(f, "lstrules"), ListView).Items.Count
                           End Sub)
            ' One row only: the saved rule, and none from the closed window.
            Assert.Equal(1, Rows)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub PrintACL_PrintsEveryRuleOfTheEditorOnAsManyPagesAsNeeded()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            ' The editor as its Load fills it where the access list can be read, then ACLList
            ' printed as the Load prints it, to the preview of the installed (PDF) printer.
            Dim Editor As Form = Ffa.Window("frmACLEditor")
            CType(Ffa.Part(Editor, "txtname"), Control).Text = "BIG.FFA"
            For i As Integer = 1 To 120
                ' 120 rows, at 49 a page, need three pages, the same as the list printout.
                CType(Ffa.Part(Editor, "lstrules"), ListView).Items.Add(New ListViewItem({"Modify", "Allow", "197055", "User" & i}))
            Next
            Dim ACLList As Drawing.Printing.PrintDocument = CType(Ffa.Part(Main, "ACLList"), Drawing.Printing.PrintDocument)
            Dim Preview As New Drawing.Printing.PreviewPrintController
            ' The preview controller draws pages into memory, so they can be counted afterwards
            ' with GetPreviewPageInfo.
            ACLList.PrintController = Preview
            ' The same Page and LineN counters the list printout uses, reset before printing
            ' starts.
            Main.Page = 1
            Main.LineN = 0
            Dim Seen = Dialogs.WithAnswers(Sub() ACLList.Print(), Sub(f) Dialogs.Click(f, "Cancel"))
            Assert.Empty(Seen)
            Assert.Equal(3, Preview.GetPreviewPageInfo().Length)
            ' LineN reaching 120 shows every rule row was printed.
            Assert.Equal(120, Main.LineN)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub Manage_OpensTheUsersManagerWithTheUsers()
        Dim Main As frmmain = Ffa.Start(0)
        Try
            Dim Users As New List(Of String)
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "ManageToolStripMenuItem"),
                                Sub(f)
                                    Users.AddRange(CType(Ffa.Part(f, "lstusers"), ListBox).Items.Cast(Of String)())
                                    Dialogs.Click(f, "Close")
                                End Sub)
            ' WriteData writes Admin as the only user.
            Assert.Equal({"Admin"}, Users)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SaveATempList_OpensTheTempListWithTheListItems()
        Dim Main As frmmain = Ffa.Start(0, Nothing, 2)
        Try
            Dim Files As Integer = -1
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "SaveATempListToolStripMenuItem"),
                                Sub(f)
                                    Files = CType(Ffa.Part(f, "lstfiles"), CheckedListBox).Items.Count
                                    Dialogs.Click(f, "Cancel")
                                End Sub)
            ' The two missing files from Start appear as the temp list's two entries.
            Assert.Equal(2, Files)
        Finally
            Main.Close()
        End Try
    End Sub

    <Theory>
    <InlineData(0, "Version:")>
    <InlineData(1, "Versione:")>
    Public Sub About_OpensTheAboutWindowOfTheLanguage(ByVal LangID As Integer, ByVal Caption As String)
        Dim Main As frmmain = Ffa.Start(LangID)
        Try
            Dim Label As String = ""
            Dialogs.WithAnswers(Sub() Ffa.Click(Main, "AboutFilesFoldersAccessToolStripMenuItem"),
                                Sub(f)
                                    ' Find with True searches nested containers, since the label
                                    ' need not be a direct child of the window.
                                    Label = f.Controls.Find("Label1", True)(0).Text
                                    Dialogs.Click(f, "OK")
                                End Sub)
            Assert.Equal(Caption, Label)
        Finally
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub AccessesType_OpensTheAccessTypesWindow()
        Dim Main As frmmain = Ffa.Start(1)
        Try
            ' Clicked outside WithAnswers, the window does not block and stays open.
            Ffa.Click(Main, "AccessesTypeToolStripMenuItem")
            ' Single also checks that the click opened exactly one window owned by the main
            ' window.
            Assert.Equal("Tipi di accesso", Main.OwnedForms.Single().Text)
        Finally
            Main.Close()
        End Try
    End Sub
End Class

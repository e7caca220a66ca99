' Handles the main form's menu commands for listing files and folders with their access rules,
' together with the program's own log-in, printing and restart as the system account. Most
' handlers follow one shape: log the attempt with AddLog, call LogIn when Logged is False, test a
' permission flag on LoggedUser, then open a dialog such as frmACLEditor. Rows of lstlist hold
' five columns: name, full path, type, the number of access rules (or a not-found text) and the
' name of the user who added the row. The two PrintPage handlers share the form fields Page, LineN
' and PringtingStartProcess and both cut cell text with TextToPrint; the list print resets these
' fields before Document.Print. Every handler with an error handler lets MsgError choose between
' resuming, leaving, or saving the log and ending the program.
Imports System.Security.AccessControl
Imports System.Security.Principal
Imports Languages.FilesAndFoldersAccess
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the access-rule editor for the selected row, but not when no row is selected, when the
    ''' logged user lacks SeeACL, or when the rule-count column (index 3) holds the localized
    ''' not-found text.
    ''' </summary>
    Private Sub ChangeAccessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeAccessToolStripMenuItem.Click
        ' Any runtime error jumps to ErrorHandler, where MsgError, given this form and the Err
        ' object, returns Nxt to resume at the statement after the failing one, Same to leave the
        ' handler, or Exi to save the log and end the whole program with End.
        On Error GoTo ErrorHandler
        If lstlist.SelectedItems.Count = 0 Then
            MsgBox(Main.Messages.DialogBoxes.NoItemSelected(LangID))
        Else
            AddLog(MsgLog.Main.TryChangeACL(LangID))
            ' LogIn runs only when nobody is logged in; the permission test below reads LoggedUser
            ' however that log-in ended.
            If Logged = False Then
                LogIn()
            End If
            If LoggedUser.SeeACL = False Then
                MsgBox(Main.Messages.List.CantSeeACL(LangID), MsgBoxStyle.Critical)
            ElseIf lstlist.SelectedItems(0).SubItems(3).Text = Main.Messages.List.NotFound(LangID) Then
                MsgBox(Main.Messages.List.NFMsg(LangID))
            Else
                ' ShowDialog blocks until the editor closes, so the closing entry is logged only
                ' afterwards.
                frmACLEditor.ShowDialog()
                AddLog(MsgLog.Main.ACLClosed(LangID))
            End If
        End If
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub LogInToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogInToolStripMenuItem.Click
        LogIn()
    End Sub
    Private Sub LogOutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LogOutToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryLogOut(LangID))
        ' Logging out puts NotLogged in place of the user and clears every row, so no row added by
        ' the previous user, whose name sits in the last column, stays in the list.
        LoggedUser = NotLogged
        Logged = False
        lstlist.Items.Clear()
        MsgBox(Main.Messages.Log.LogOut(LangID), MsgBoxStyle.Information)
        AddLog(MsgLog.Main.LogOut(LangID))
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub ManageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ManageToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryLoadUserManager(LangID))
        If Logged = False Then
            LogIn()
        End If
        ' Only users with LoadUser reach the user manager; as in the ACL command, the check
        ' follows a possible LogIn.
        If LoggedUser.LoadUser = False Then
            MsgBox(Main.Messages.Log.CantSeeUsers(LangID), MsgBoxStyle.Critical)
        Else
            frmusersmanager.ShowDialog()
            AddLog(MsgLog.Main.UserManagerClosed(LangID))
        End If
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Adds the chosen file as a row, opens the rule editor, then removes the first selected row;
    ''' when the new row is the only selected one, the list ends as it was before.
    ''' </summary>
    Private Sub FileToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FileToolStripMenuItem1.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryFileAdded(LangID))
        dlgfile.Title = Main.Messages.DialogBoxes.SelectFile(LangID)
        ' The filter shows every file, and CheckFileExists with CheckPathExists keep the dialog
        ' from returning a name that does not exist.
        dlgfile.Filter = "All File|*.*"
        dlgfile.CheckFileExists = True
        dlgfile.CheckPathExists = True
        dlgfile.AddExtension = True
        ' Cancel leaves before anything is added or logged as added.
        If dlgfile.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        AddLog(MsgLog.Main.FileAdded(LangID))
        ' The subitems are appended in column order, each time addressing the new row as the last
        ' item, Items.Count - 1.
        lstlist.Items.Add(My.Computer.FileSystem.GetFileInfo(dlgfile.FileName).Name)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(dlgfile.FileName)
        ' Unlike the folder command, the type column gets the fixed word File rather than
        ' localized text.
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add("File")
        FileAcc = My.Computer.FileSystem.GetFileInfo(dlgfile.FileName).GetAccessControl()
        ' GetAccessRules(True, True, ...) takes both explicit and inherited rules, with identities
        ' given as the type of UserID; only their count is kept, as the text of column 3.
        Rules = FileAcc.GetAccessRules(True, True, UserID.GetType)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(CType(Rules.Count, String))
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(LoggedUser.Name)
        ' The new row is added to the selection; the guard below leaves if the selection is still
        ' empty.
        lstlist.Items(lstlist.Items.Count - 1).Selected = True
        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        If Logged = False Then
            LogIn()
        End If
        If LoggedUser.SeeACL = False Then
            MsgBox(Main.Messages.List.CantSeeACL(LangID), MsgBoxStyle.Critical)
        Else
            frmACLEditor.ShowDialog()
        End If
        ' This runs after the editor closes, and also when the permission check kept it from
        ' opening.
        lstlist.SelectedItems(0).Remove()
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Same sequence as the file command for a folder picked in the folder browser, with the
    ''' localized folder word in the type column and the rules counted from the folder's
    ''' DirectorySecurity.
    ''' </summary>
    Private Sub FolderToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FolderToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryFolderAdded(LangID))
        dlgfolder.Description = Main.Messages.DialogBoxes.SelectFolder(LangID)
        dlgfolder.ShowNewFolderButton = True
        If dlgfolder.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        lstlist.Items.Add(My.Computer.FileSystem.GetDirectoryInfo(dlgfolder.SelectedPath).Name)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(dlgfolder.SelectedPath)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(Main.Messages.List.Folder(LangID))
        FolderAcc = My.Computer.FileSystem.GetDirectoryInfo(dlgfolder.SelectedPath).GetAccessControl()
        Rules = FolderAcc.GetAccessRules(True, True, UserID.GetType)
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(CType(Rules.Count, String))
        lstlist.Items(lstlist.Items.Count - 1).SubItems.Add(LoggedUser.Name)
        ' Unlike the file command, the added entry is logged only once the row is complete.
        AddLog(MsgLog.Main.FolderAdded(LangID))
        lstlist.Items(lstlist.Items.Count - 1).Selected = True
        If lstlist.SelectedItems.Count = 0 Then Exit Sub
        If Logged = False Then
            LogIn()
        End If
        If LoggedUser.SeeACL = False Then
            MsgBox(Main.Messages.List.CantSeeACL(LangID), MsgBoxStyle.Critical)
        Else
            frmACLEditor.ShowDialog()
        End If
        lstlist.SelectedItems(0).Remove()
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' This handler neither calls LogIn nor has an error handler, so an exception here does not go
    ''' through MsgError.
    ''' </summary>
    Private Sub SeeWindowsUserToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SeeWindowsUserToolStripMenuItem.Click
        AddLog(MsgLog.Main.TryWinUsers(LangID))
        If LoggedUser.SeeWinUsers = False Then
            MsgBox(Main.Messages.Log.CantSeeUsers(LangID))
        Else
            frmwinusers.ShowDialog()
            AddLog(MsgLog.Main.WinUsers(LangID))
        End If
    End Sub
    Private Sub HelpToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpToolStripMenuItem1.Click
        On Error GoTo ErrorHandler
        Dim Process1 As New ProcessStartInfo
        ' A missing help page makes Process.Start fail, and the error goes to MsgError like the
        ' others.
        Process1.FileName = ProgPath & "\Help\index.htm"
        Diagnostics.Process.Start(Process1)
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub AccessesTypeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AccessesTypeToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        Main.frmMain.ShowAccesses(Me, LangID)
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub AboutFilesFoldersAccessToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutFilesFoldersAccessToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        ' This handler's error path asks MsgError without first writing the error to the log.
        Main.frmMain.ShowAbout(Me, LangID, My.Application.Info)
        Exit Sub
ErrorHandler:
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Rule printing uses the same PrintList permission as list printing and, unlike the ACL
    ''' command, does not call LogIn first.
    ''' </summary>
    Private Sub PrintACLToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintACLToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryPrintACL(LangID))
        If LoggedUser.PrintList = False Then
            MsgBox(Main.Print.Heading.CantPrint(LangID))
        ElseIf lstlist.SelectedItems.Count = 0 Then
            MsgBox(Main.Messages.DialogBoxes.NoItemSelected(LangID))
        ElseIf lstlist.SelectedItems(0).SubItems(3).Text = Main.Messages.List.NotFound(LangID) Then
            MsgBox(Main.Messages.List.NFMsg(LangID))
        Else
            ' Print is set before ShowDialog, so the flag is already in place when the editor
            ' opens.
            frmACLEditor.Print = True
            AddLog(MsgLog.Main.StatrPrintACL(LangID))
            frmACLEditor.ShowDialog()
            AddLog(MsgLog.Main.ACLPrinted(LangID))
        End If
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub PrintSettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintSettingsToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryPrinter(LangID))
        ' Binding Document lets the dialog start from that document's current page settings.
        PageSetup.Document = Document
        If PageSetup.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Document.DefaultPageSettings = PageSetup.PageSettings
        ' The chosen settings go to both print documents, so the list and the rule printout share
        ' paper and margins.
        ACLList.DefaultPageSettings = PageSetup.PageSettings
        AddLog(MsgLog.Main.Printer(LangID) & " {" & Document.DefaultPageSettings.ToString & "}")
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    Private Sub PrintListToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrintListToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryPrintList(LangID))
        If LoggedUser.PrintList = False Then
            MsgBox(Main.Print.Heading.CantPrint(LangID))
        Else
            PrintDialog.Document = Document
            If PrintDialog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            Document.DocumentName = "Files&Folders Access - List"
            ' Page and LineN are read by Document_PrintPage as the page being drawn and the next
            ' lstlist index, and it only ever increments them, so each job must start them at 1
            ' and 0.
            Page = 1
            LineN = 0
            ' Captured once so that every page header shows the same start time.
            PringtingStartProcess = Now
            ' Print raises PrintPage again and again until a call leaves HasMorePages False.
            Document.Print()
            AddLog(MsgLog.Main.ListPrinted(LangID))
        End If
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Draws one page of the list per call: four header rows, a frame, then up to LinesPerPage item
    ''' rows starting at lstlist index LineN. Positions start at the graphics origin, while
    ''' MarginBounds supplies only width and height.
    ''' </summary>
    Private Sub Document_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles Document.PrintPage
        'presets errorhandler
        On Error GoTo ErrorHandler
        Dim i
        Dim MaxLine, LinesPerPage, TotalPages As Integer
        'starts to write in the log file
        AddLog(MsgLog.Main.TryPrintpage(LangID) & Page)
        ' Header rows sit at y = 0, 12 and 24, the column headings and the rule above them at 40
        ' (Margin*3+16), and the rule closing the header at 52 (Margin*4+20), where the first item
        ' row begins.
        Dim Margin As Integer = 8
        Dim ListCount As Double = lstlist.Items.Count
        'Sorry for strange math, i con only keep the integer part of number
        TotalPages = CInt(Math.Ceiling(ListCount / Int((e.MarginBounds.Height - (Margin * 4 + 20)) / 12.12)))
        'prints heading 4 lines, Pc's name, date+time, number of page and names of columns
        e.Graphics.DrawString(Main.Print.Heading.PCName(LangID) & My.Computer.Name, Font, Brushes.Black, 0, 0)
        ' The parts are joined without zero padding, so 9:05:03 prints as 9:5:3.
        e.Graphics.DrawString(Main.Print.Heading.DateS(LangID) & PringtingStartProcess.Day & "/" & PringtingStartProcess.Month & "/" & PringtingStartProcess.Year & ", " & PringtingStartProcess.Hour & ":" & PringtingStartProcess.Minute & ":" & PringtingStartProcess.Second, Font, Brushes.Black, 0, (Margin * 1 + 4))
        e.Graphics.DrawString(Main.Print.Heading.Page(LangID) & Page & "/" & TotalPages, Font, Brushes.Black, 0, (Margin * 2 + 8))
        e.Graphics.DrawString(Main.Print.Heading.Name(LangID), Font, Brushes.Black, 0, (Margin * 3 + 16))
        ' Columns start at sixths of the margin width: name at 0, path at 1/6 and two sixths wide,
        ' type at 3/6, rule count at 4/6 and adder at 5/6.
        e.Graphics.DrawString(Main.Print.Heading.Path(LangID), Font, Brushes.Black, e.MarginBounds.Width / 6 * 1, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.Type(LangID), Font, Brushes.Black, e.MarginBounds.Width / 6 * 3, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.ACLEl(LangID), Font, Brushes.Black, e.MarginBounds.Width / 6 * 4, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.Adder(LangID), Font, Brushes.Black, e.MarginBounds.Width / 6 * 5, (Margin * 3 + 16))
        ' The rules at y = 40 and 52, one just below the margin height, and two down the sides
        ' from the headings to the bottom form the frame.
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 3 + 16), e.MarginBounds.Width, (Margin * 3 + 16))
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 4 + 20), e.MarginBounds.Width, (Margin * 4 + 20))
        e.Graphics.DrawLine(Pens.Black, 0, e.MarginBounds.Height + 2, e.MarginBounds.Width, e.MarginBounds.Height + 2)
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 3 + 16), 0, e.MarginBounds.Height + 2)
        e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Width, (Margin * 3 + 16), e.MarginBounds.Width, e.MarginBounds.Height + 2)
        MaxLine = CInt(Int((e.MarginBounds.Height - (Margin * 4 + 20)) / 12.12))
        LinesPerPage = CInt(Int((e.MarginBounds.Height - (Margin * 4 + 20)) / 12.12))
        'check is you are in the last page
        If lstlist.Items.Count - ((Page - 1) * LinesPerPage) - 1 > LinesPerPage - 1 Then
            'If NO then we print a full page of Max lines
            MaxLine = LinesPerPage - 1
        Else
            'If YES then we print, as max lines all the remaning lines of items
            MaxLine = lstlist.Items.Count - ((Page - 1) * LinesPerPage) - 1
        End If
        ' With 69 rows per page and 150 items, page 1 gives 150 - 0 - 1 = 149 > 68, so MaxLine =
        ' 68 and items 0 to 68 print; page 3 gives 150 - 138 - 1 = 11, so items 138 to 149 print.
        ' An empty list gives MaxLine = -1, no rows, TotalPages 0 and a header reading 1/0.
        For i = 0 To MaxLine
            ' Row i sits at y = 52 + 12i; LineN, not i, picks the item, so numbering carries on
            ' across pages, and each cell is cut by TextToPrint to its column width.
            e.Graphics.DrawString(TextToPrint(lstlist.Items(LineN).Text, CInt(e.MarginBounds.Width / 6)), Font, Brushes.Black, 0, (Margin * (4 + i)) + (4 * (5 + i)))
            e.Graphics.DrawString(TextToPrint(lstlist.Items(LineN).SubItems(1).Text, CInt(e.MarginBounds.Width / 6 * 2)), Font, Brushes.Black, e.MarginBounds.Width / 6 * 1, (Margin * (4 + i)) + (4 * (5 + i)))
            e.Graphics.DrawString(TextToPrint(lstlist.Items(LineN).SubItems(2).Text, CInt(e.MarginBounds.Width / 6)), Font, Brushes.Black, e.MarginBounds.Width / 6 * 3, (Margin * (4 + i)) + (4 * (5 + i)))
            e.Graphics.DrawString(TextToPrint(lstlist.Items(LineN).SubItems(3).Text, CInt(e.MarginBounds.Width / 6)), Font, Brushes.Black, e.MarginBounds.Width / 6 * 4, (Margin * (4 + i)) + (4 * (5 + i)))
            e.Graphics.DrawString(TextToPrint(lstlist.Items(LineN).SubItems(4).Text, CInt(e.MarginBounds.Width / 6)), Font, Brushes.Black, e.MarginBounds.Width / 6 * 5, (Margin * (4 + i)) + (4 * (5 + i)))
            LineN = LineN + 1
        Next

        ' HasMorePages stays True until the page just drawn is the last one; Page then advances
        ' for the next call.
        e.HasMorePages = True
        If Page >= TotalPages Then
            e.HasMorePages = False
        End If
        Page = Page + 1
        ' Page - 1 is the number of the page just drawn.
        AddLog(MsgLog.Main.PagePrinted(LangID) & (Page - 1))
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' In the print handlers Same stops the whole print job by clearing HasMorePages,
                ' then the handler ends.
                e.HasMorePages = False
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Reads Page and LineN as the page number and the next lstrules index and only increments
    ''' them, so they must be 1 and 0 when a rule print job starts.
    ''' </summary>
    Private Sub ACLList_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles ACLList.PrintPage
        ' Prints the rules that frmACLEditor lists (lstrules) as Document_PrintPage prints the list:
        ' the same heading rows, with the item's name and path beside them, and one rule per row
        ' in four columns (event, access type, event ID, user), continued through Page and LineN.
        On Error GoTo ErrorHandler
        Dim i
        Dim MaxLine, LinesPerPage, TotalPages As Integer
        AddLog(MsgLog.Main.TryPrintpage(LangID) & Page)
        Dim Margin As Integer = 8
        ' W is one sixth of the margin width; the name and path header lines start at 2W, beside
        ' the PC name and date, and are cut to 4W, the rest of the width.
        Dim W As Double = e.MarginBounds.Width / 6
        LinesPerPage = CInt(Int((e.MarginBounds.Height - (Margin * 4 + 20)) / 12.12))
        ' TotalPages divides by the same LinesPerPage used for the rows: 100 rules at 69 rows give
        ' 2 pages. A margin height of 64 units or less gives LinesPerPage 0, the quotient is not
        ' finite, CInt raises an error and MsgError decides.
        TotalPages = CInt(Math.Ceiling(frmACLEditor.lstrules.Items.Count / LinesPerPage))
        e.Graphics.DrawString(Main.Print.Heading.PCName(LangID) & My.Computer.Name, Font, Brushes.Black, 0, 0)
        e.Graphics.DrawString(Main.Print.Heading.DateS(LangID) & PringtingStartProcess.Day & "/" & PringtingStartProcess.Month & "/" & PringtingStartProcess.Year & ", " & PringtingStartProcess.Hour & ":" & PringtingStartProcess.Minute & ":" & PringtingStartProcess.Second, Font, Brushes.Black, 0, (Margin * 1 + 4))
        e.Graphics.DrawString(Main.Print.Heading.Page(LangID) & Page & "/" & TotalPages, Font, Brushes.Black, 0, (Margin * 2 + 8))
        e.Graphics.DrawString(TextToPrint(Main.Print.Heading.Name(LangID) & ": " & frmACLEditor.txtname.Text, CInt(W * 4)), Font, Brushes.Black, W * 2, 0)
        e.Graphics.DrawString(TextToPrint(Main.Print.Heading.Path(LangID) & ": " & frmACLEditor.txtpath.Text, CInt(W * 4)), Font, Brushes.Black, W * 2, (Margin * 1 + 4))
        ' Event and user take two sixths each, access type and event ID one sixth each.
        e.Graphics.DrawString(Main.Print.Heading.EventN(LangID), Font, Brushes.Black, 0, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.Type(LangID), Font, Brushes.Black, W * 2, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.EventID(LangID), Font, Brushes.Black, W * 3, (Margin * 3 + 16))
        e.Graphics.DrawString(Main.Print.Heading.User(LangID), Font, Brushes.Black, W * 4, (Margin * 3 + 16))
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 3 + 16), e.MarginBounds.Width, (Margin * 3 + 16))
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 4 + 20), e.MarginBounds.Width, (Margin * 4 + 20))
        e.Graphics.DrawLine(Pens.Black, 0, e.MarginBounds.Height + 2, e.MarginBounds.Width, e.MarginBounds.Height + 2)
        e.Graphics.DrawLine(Pens.Black, 0, (Margin * 3 + 16), 0, e.MarginBounds.Height + 2)
        e.Graphics.DrawLine(Pens.Black, e.MarginBounds.Width, (Margin * 3 + 16), e.MarginBounds.Width, e.MarginBounds.Height + 2)
        ' Same last-page test as the list printout, counted against the rules.
        If frmACLEditor.lstrules.Items.Count - ((Page - 1) * LinesPerPage) - 1 > LinesPerPage - 1 Then
            MaxLine = LinesPerPage - 1
        Else
            MaxLine = frmACLEditor.lstrules.Items.Count - ((Page - 1) * LinesPerPage) - 1
        End If
        For i = 0 To MaxLine
            ' The rule row at LineN is read once; its four cells take widths 2W, W, W and 2W,
            ' matching the headings.
            With frmACLEditor.lstrules.Items(LineN)
                e.Graphics.DrawString(TextToPrint(.Text, CInt(W * 2)), Font, Brushes.Black, 0, (Margin * (4 + i)) + (4 * (5 + i)))
                e.Graphics.DrawString(TextToPrint(.SubItems(1).Text, CInt(W)), Font, Brushes.Black, W * 2, (Margin * (4 + i)) + (4 * (5 + i)))
                e.Graphics.DrawString(TextToPrint(.SubItems(2).Text, CInt(W)), Font, Brushes.Black, W * 3, (Margin * (4 + i)) + (4 * (5 + i)))
                e.Graphics.DrawString(TextToPrint(.SubItems(3).Text, CInt(W * 2)), Font, Brushes.Black, W * 4, (Margin * (4 + i)) + (4 * (5 + i)))
            End With
            LineN = LineN + 1
        Next
        e.HasMorePages = True
        If Page >= TotalPages Then
            e.HasMorePages = False
        End If
        Page = Page + 1
        AddLog(MsgLog.Main.PagePrinted(LangID) & (Page - 1))
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' Same stops the rule print job as in the list printout.
                e.HasMorePages = False
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Opens the settings window only for users with ChangeSettings and only when the program is
    ''' not running as system.
    ''' </summary>
    Private Sub SettingsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SettingsToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TrySettings(LangID))
        If Logged = False Then
            LogIn()
        End If
        If LoggedUser.ChangeSettings = False Then
            MsgBox(Main.Messages.Log.CantChangeSettings(LangID), MsgBoxStyle.Critical)
        ElseIf RAS Then
            ' Run as system, the program reads its settings from Sett.tmp, not from the user's
            ' registry key that the settings window writes.
            MsgBox(Settings.Messages.DialogBoxes.RAS(LangID), MsgBoxStyle.Information)
        Else
            frmsettings.ShowDialog()
            AddLog(MsgLog.Main.SettingsClosed(LangID))
        End If
        Exit Sub
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Restarts the program as LocalSystem through PsExec for a user with the RAS permission,
    ''' handing over the current settings in Sett.tmp, then ends this instance.
    ''' </summary>
    Private Sub AuthenticateAsSystemToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AuthenticateAsSystemToolStripMenuItem.Click
        On Error GoTo ErrorHandler
        AddLog(MsgLog.Main.TryRAS(LangID))
        If Logged = False Then
            LogIn()
        End If
        If LoggedUser.RAS = False Then
            MsgBox(Main.Messages.Log.CantLogAsSys(LangID), MsgBoxStyle.Critical)
            Exit Sub
        ElseIf RAS Then
            MsgBox(Main.RunAsSystem.DialogBoxes.AlredySys(LangID), MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The program restarted with /ras reads these settings from Sett.tmp beside the exe
        ' (My/MyApplication.vb), in this order.
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\Sett.tmp", ProgPath & "|" & LangID & "|" & frmlogwin.LogInView & "|" & DoChangeUser & "|" & SaveLog & "|" & LogPath, False)
        ' Sett.tmp is already written here, so it stays in place when PsExec is missing or the
        ' user answers No.
        If My.Computer.FileSystem.FileExists(ProgPath & "\Psexec.exe") = False Then
            MsgBox(Main.RunAsSystem.DialogBoxes.FFARASDisabled(LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Answering No cancels the restart; Yes continues.
        If MsgBox(Main.RunAsSystem.DialogBoxes.WhichOne(LangID), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        MsgBox(Main.RunAsSystem.DialogBoxes.Note(LangID), MsgBoxStyle.Information)
        ' PsExec -i -s starts the program as LocalSystem on the user's desktop.
        Process.Start(ProgPath & "\Psexec.exe", "-i -s """ & Application.ExecutablePath & """ /ras")
        AddLog(MsgLog.Main.Terminated(LangID))
        ' The log is saved first because End stops the process at once, without the usual form
        ' closing events, leaving only the new instance.
        DoSaveLog()
        End
ErrorHandler:
        AddLog(MsgLog.General.ErrorOcc(LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err())
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                DoSaveLog()
                End
        End Select
    End Sub
    ''' <summary>
    ''' Text that already fits comes back whole and an empty string comes back empty; a 40-character
    ''' path in a 120-unit column loses one character per pass until the label measures 120 or less.
    ''' </summary>
    Private Function TextToPrint(ByVal Text As String, ByVal Width As Integer) As String
        ' The hidden label lblstring has the form's Font, which the page is printed with, so it
        ' measures the text; characters are cut from the end until it fits in Width.
        lblstring.Text = Text
        ' And evaluates both tests on every pass, and the length test still ends the loop at the
        ' empty string; each removal costs one new measurement of the label.
        Do While lblstring.PreferredWidth > Width And lblstring.Text.Length > 0
            lblstring.Text = lblstring.Text.Substring(0, lblstring.Text.Length - 1)
        Loop
        Return lblstring.Text
    End Function
End Class

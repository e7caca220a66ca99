Imports Languages.FilesAndFoldersAccess

Public Class frmACLEditor
    ''' <summary>
    ''' Import rejects any .acl file whose stored version differs from this string, so changing it
    ''' makes older exports unreadable.
    ''' </summary>
    Public Const ACLFileVer = "1.0" 'file versione

    ''' <summary>
    ''' Filled only on load and import. Add, edit and delete change the list view and the security
    ''' object but not this array, so export and the USERSID lookup read the list view's rows.
    ''' </summary>
    Public RulesList() As System.Security.AccessControl.FileSystemAccessRule
    Public Rule As System.Security.AccessControl.FileSystemAccessRule
    ''' <summary>
    ''' Used only for AccessControlType.GetType in Enum.Parse. Its identity and rights are never
    ''' read.
    ''' </summary>
    Public TR As New System.Security.AccessControl.FileSystemAccessRule(frmMain.UserID, System.Security.AccessControl.FileSystemRights.Modify, System.Security.AccessControl.AccessControlType.Allow) 'temp
    Public OldRule As System.Security.AccessControl.FileSystemAccessRule 'vecchia regola
    Public Canceled As Boolean = False 'regola annullata
    ''' <summary>
    ''' Only the type of this object is used, as the target of Translate. Its account values never
    ''' matter.
    ''' </summary>
    Public User As New Security.Principal.NTAccount(My.Computer.Name, "systemprofile") 'aiuto conversione
    Public Print As Boolean = False
    Private CommandText As String = ""
    ''' <summary>
    ''' Record layout of the .acl file. Reordering or retyping fields breaks existing files.
    ''' </summary>
    Private Structure RuleItem
        Dim EventId As System.Security.AccessControl.FileSystemRights
        Dim Type As System.Security.AccessControl.AccessControlType
        Dim User As String
    End Structure
    Private Structure ElementACL
        Dim FileVersion As String
        Dim RulesList() As RuleItem
    End Structure
    'converti SID (forzatamente NTaccount)
    Public Function SIDName(ByVal _IdentityReference As Security.Principal.SecurityIdentifier) As String
        Try
            ' Accounts that cannot be mapped to a name fall back to the raw SID string instead of
            ' raising.
            SIDName = _IdentityReference.Translate(User.GetType).Value
        Catch ex As Exception
            SIDName = _IdentityReference.Value
        End Try
    End Function
    Public Function SDDLName(ByVal ID As String) As String
        Try
            Dim st As New Security.Principal.NTAccount(ID)
            ' The "S-1-1-0" instance exists only to supply the SecurityIdentifier type. Any failed
            ' translation returns the input unchanged.
            SDDLName = st.Translate((New Security.Principal.SecurityIdentifier("S-1-1-0")).GetType).Value
        Catch ex As Exception
            SDDLName = ID
        End Try
    End Function
    Private Sub frmACL_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.LoadACL(frmMain.LangID))
        'interfaccia
        ACLEditor.frmACLEditor.InterfaceTexts(Me, frmMain.LangID)
        'titolo
        lstrules.Items.Clear()
        'proprietà file
        txtname.Text = frmMain.lstlist.SelectedItems(0).Text
        txtpath.Text = frmMain.lstlist.SelectedItems(0).SubItems(1).Text
        ' File or folder is decided by comparing the localized type column with the localized
        ' "File" text, so both must use the same LangID.
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc = My.Computer.FileSystem.GetFileInfo(txtpath.Text).GetAccessControl
            'lettura regole file
            frmMain.Rules = frmMain.FileAcc.GetAccessRules(True, True, frmMain.UserID.GetType)
        Else
            'cartella
            frmMain.FolderAcc = My.Computer.FileSystem.GetDirectoryInfo(txtpath.Text).GetAccessControl
            'lettura regole cartella (no errori()
            frmMain.Rules = frmMain.FolderAcc.GetAccessRules(True, True, frmMain.UserID.GetType)
        End If
        'lettura proprietario
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            txtowner.Text = SIDName(frmMain.FileAcc.GetOwner(frmMain.UserID.GetType))
        Else
            'cartella
            txtowner.Text = SIDName(frmMain.FolderAcc.GetOwner(frmMain.UserID.GetType))
        End If
        'riempi array con le regole (de)(ag)
        ReDim RulesList(frmMain.Rules.Count - 1)
        ' With no rules, ReDim to -1 gives an empty array and the loop below does not run.
        frmMain.Rules.CopyTo(RulesList, 0)
        For i = 0 To UBound(RulesList)
            'riempi listview
            lstrules.Items.Add([Enum].GetName(RulesList(i).FileSystemRights.GetType, RulesList(i).FileSystemRights)) 'tipo di evento registrato trasformando il codice intero in nome dell' enumerazione associata,
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add([Enum].GetName(RulesList(i).AccessControlType.GetType, RulesList(i).AccessControlType)) 'tipo di tipo di accesso trasformando il codice intero in nome dell' enumerazione associata,
            ' Column 2 must stay the numeric rights value and column 1 the enum name, because edit
            ' and delete parse them back. GetName returns Nothing for flag combinations with no
            ' single name, so column 0 can be blank.
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(RulesList(i).FileSystemRights) 'codice evento registrato
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(SIDName(RulesList(i).IdentityReference)) 'utente
        Next
        'stampa
        If Print Then
            frmMain.PrintDialog.Document = frmMain.ACLList
            If frmMain.PrintDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmMain.ACLList.DocumentName = "Files&Folders Access - ACL List"
                ' Page and line counters must be reset before each print run.
                frmMain.Page = 1
                frmMain.LineN = 0
                frmMain.PringtingStartProcess = Now
                frmMain.ACLList.Print()
            End If
            ' Reset before closing so the next opening shows the editor instead of printing.
            ' Execution continues after Close and still logs completion.
            Print = False
            Me.Close()
        End If
        'completato
        frmMain.AddLog(MsgLog.General.Completed(frmMain.LangID))
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        ' Result 0 resumes at the statement after the failing one. Result 1 abandons the handler,
        ' and result 2 saves the log and ends the whole process.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        'chiudi
        Me.Close()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.TrySaveACL(frmMain.LangID))
        'se non ancora fatto effettua login
        If Not frmMain.Logged Then frmMain.LogIn()
        'controllo permessi: cambio di altri
        If Not frmMain.LoggedUser.ChangeOther And frmMain.LoggedUser.Name <> frmMain.lstlist.SelectedItems(0).SubItems(4).Text Then
            MsgBox(ACLEditor.Messages.List.CantChange(frmMain.LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If
        'controllo permessi: modifica ACL
        If Not frmMain.LoggedUser.EditACL Then
            MsgBox(ACLEditor.Messages.List.CantSave(frmMain.LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If
        'salva
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            IO.File.SetAccessControl(txtpath.Text, frmMain.FileAcc)
        Else
            'cartella
            IO.Directory.SetAccessControl(txtpath.Text, frmMain.FolderAcc)
        End If
        'chiudi
        frmMain.AddLog(MsgLog.ACLEditor.ACLSaved(frmMain.LangID))
        Me.Close()
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub cmdadd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdadd.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.AddRule(frmMain.LangID))
        'apri finestra aggiundi regola
        frmnewrule.ShowDialog()
        'annullata...?
        If Canceled Then Exit Sub
        'regola altrimenti aggiungi regola
        lstrules.Items.Add([Enum].GetName(Rule.FileSystemRights.GetType, Rule.FileSystemRights)) 'tipo di evento registrato trasformando il codice intero in nome dell' enumerazione associata,
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add([Enum].GetName(Rule.AccessControlType.GetType, Rule.AccessControlType)) 'tipo di tipo di accesso trasformando il codice intero in nome dell' enumerazione associata,
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(Rule.FileSystemRights) 'codice evento registrato'
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc.AddAccessRule(Rule)
        Else
            'cartella
            frmMain.FolderAcc.AddAccessRule(Rule)
        End If
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(SIDName(Rule.IdentityReference)) 'utente
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub cmdedit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdedit.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.EditRule(frmMain.LangID))
        'nessuna regola selezionata?
        If lstrules.SelectedItems.Count = 0 Then MsgBox(Main.Messages.DialogBoxes.NoItemSelected(frmMain.LangID)) : Exit Sub
        'vecchia regola
        Dim OldRule As New System.Security.AccessControl.FileSystemAccessRule(New Security.Principal.SecurityIdentifier(SDDLName(lstrules.SelectedItems(0).SubItems(3).Text)), CInt(lstrules.SelectedItems(0).SubItems(2).Text), [Enum].Parse(TR.AccessControlType.GetType, lstrules.SelectedItems(0).SubItems(1).Text)) 'preleva la regola selezionata e la trasforma in regola (mentre la vecchia è ancora presente)
        'finestra modifica regola
        frmnewrule.ShowDialog()
        'modifica annullata?
        If Canceled Then Exit Sub
        'sei sicuro?
        If MsgBox(ACLEditor.Messages.Rules.DoEdit(frmMain.LangID), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        'nuova regola
        If lstrules.SelectedItems.Count = 0 Then Exit Sub
        ' The edited row is re-added at the end, so row order no longer follows RulesList.
        lstrules.SelectedItems(0).Remove() 'rimuovi nella listview
        lstrules.Items.Add([Enum].GetName(Rule.FileSystemRights.GetType, Rule.FileSystemRights)) 'tipo di evento registrato trasformando il codice intero in nome dell' enumerazione associata,
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add([Enum].GetName(Rule.AccessControlType.GetType, Rule.AccessControlType)) 'tipo di tipo di accesso trasformando il codice intero in nome dell' enumerazione associata,
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(Rule.FileSystemRights) 'codice evento registrato
        lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(SIDName(Rule.IdentityReference)) 'utente
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc.RemoveAccessRule(OldRule) 'rimuovi
            frmMain.FileAcc.AddAccessRule(Rule) 'aggiungi modifica
        Else
            'cartella
            frmMain.FolderAcc.RemoveAccessRule(OldRule) 'rimuovi
            frmMain.FolderAcc.AddAccessRule(Rule) 'aggiungi modifica
        End If
        'completato
        frmMain.AddLog(MsgLog.General.Completed(frmMain.LangID))
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub cmdremove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdremove.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.RemoveRule(frmMain.LangID))
        'nessuna regola selezionata?
        If lstrules.SelectedItems.Count = 0 Then MsgBox(Main.Messages.DialogBoxes.NoItemSelected(frmMain.LangID)) : Exit Sub
        'security identifier
        Dim st As New Security.Principal.SecurityIdentifier(SDDLName(lstrules.SelectedItems(0).SubItems(3).Text)) 'crea SID per convertirsi da stringa
        'vecchia regola
        Dim R As New System.Security.AccessControl.FileSystemAccessRule(st, CInt(lstrules.SelectedItems(0).SubItems(2).Text), [Enum].Parse(TR.AccessControlType.GetType, lstrules.SelectedItems(0).SubItems(1).Text)) 'preleva la regola selezionata e la trasforma in regola (mentre la vecchia è ancora presente)
        'sei sicuro?
        If MsgBox(ACLEditor.Messages.Rules.DoDelete(frmMain.LangID), MsgBoxStyle.YesNo + MsgBoxStyle.Question) = MsgBoxResult.No Then Exit Sub
        'nuova regola
        If lstrules.SelectedItems.Count = 0 Then Exit Sub
        lstrules.SelectedItems(0).Remove() 'rimuovi nella listview
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc.RemoveAccessRule(R) 'rimuovi
        Else
            'cartella
            frmMain.FolderAcc.RemoveAccessRule(R) 'rimuovi
        End If
        'completato
        frmMain.AddLog(MsgLog.General.Completed(frmMain.LangID))
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub lstrules_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstrules.KeyUp
        On Error GoTo err_
        'creat comando
        If lstrules.SelectedItems.Count = 0 Then Exit Sub
        ' KeyCode.ToString gives key names such as "U" or "S", so typing U, S, E, R, S, I, D in
        ' sequence over the list builds "USERSID". Keys only count while a row is selected, and
        ' the buffer is cleared one second after the last key.
        CommandText = CommandText & e.KeyCode.ToString
        If CommandText = "USERSID" Then
            frmMain.AddLog(MsgLog.ACLEditor.UserSID(frmMain.LangID) & " [" & SDDLName(lstrules.SelectedItems(0).SubItems(3).Text) & "]")
            MsgBox(ACLEditor.Messages.Rules.UserSid(frmMain.LangID) & vbNewLine & SDDLName(lstrules.SelectedItems(0).SubItems(3).Text))
            My.Computer.Clipboard.SetText(SDDLName(lstrules.SelectedItems(0).SubItems(3).Text))
        End If
        'timer
        tmrerase.Enabled = False
        tmrerase.Enabled = True
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub tmrerase_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrerase.Tick
        CommandText = ""
        tmrerase.Enabled = False
    End Sub

    Private Sub cmdimport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdimport.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.Import(frmMain.LangID))
        'acl
        Dim acl As New ElementACL
        ' Import replaces the in-memory security object with one that holds only the imported
        ' rules, not a merge with the current ones.
        Dim fs As New Security.AccessControl.FileSecurity
        Dim ds As New Security.AccessControl.DirectorySecurity
        'titolo
        Open.Title = ACLEditor.Messages.DialogBoxes.OpenTitle(frmMain.LangID)
        'apri percorso
        If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            'apri file:
        FileOpen(1, Open.FileName, OpenMode.Binary)
            'preleva struttura di dati:
        FileGet(1, acl) 'prenderà anche le stringhe
            'chiudi file :
        FileClose(1)
        'controlla versione
        If acl.FileVersion <> ACLFileVer Then
            MsgBox(Main.Messages.DialogBoxes.FileNotValid(frmMain.LangID))
            Exit Sub
        End If
        'scrivi ogni regola
        ReDim RulesList(acl.RulesList.GetUpperBound(0))
        For i = 0 To acl.RulesList.GetUpperBound(0)
            ' User must be SID text, because it feeds the SecurityIdentifier constructor. Export
            ' writes each row's user through SDDLName for this.
            Dim r As New Security.AccessControl.FileSystemAccessRule(New Security.Principal.SecurityIdentifier(acl.RulesList(i).User), acl.RulesList(i).EventId, acl.RulesList(i).Type)
            RulesList(i) = r
            If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
                'file
                fs.AddAccessRule(r)
            Else
                'cartella
                ds.AddAccessRule(r)
            End If
        Next
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc = fs
        Else
            'cartella
            frmMain.FolderAcc = ds
        End If
        lstrules.Items.Clear()
        For i = 0 To UBound(RulesList)
            'riempi listview
            lstrules.Items.Add([Enum].GetName(RulesList(i).FileSystemRights.GetType, RulesList(i).FileSystemRights)) 'tipo di evento registrato trasformando il codice intero in nome dell' enumerazione associata,
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add([Enum].GetName(RulesList(i).AccessControlType.GetType, RulesList(i).AccessControlType)) 'tipo di tipo di accesso trasformando il codice intero in nome dell' enumerazione associata,
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(RulesList(i).FileSystemRights) 'codice evento registrato
            lstrules.Items(lstrules.Items.Count - 1).SubItems.Add(SIDName(RulesList(i).IdentityReference)) 'utente
        Next
        'completato
        frmMain.AddLog(MsgLog.General.Completed(frmMain.LangID))
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                FileClose(1)
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub cmdexport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdexport.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.Export(frmMain.LangID))
        'acl
        Dim acl As New ElementACL
        acl.FileVersion = ACLFileVer
        'scrivi acl
        ReDim acl.RulesList(lstrules.Items.Count - 1)
            For i = 0 To lstrules.Items.Count - 1
                acl.RulesList(i).EventId = CInt(lstrules.Items(i).SubItems(2).Text) 'imposta id evento
                acl.RulesList(i).Type = [Enum].Parse(TR.AccessControlType.GetType, lstrules.Items(i).SubItems(1).Text) 'imposta tipo di tipo di accesso
                acl.RulesList(i).User = SDDLName(lstrules.Items(i).SubItems(3).Text) 'imposta utente
            Next
        'titolo
        Save.Title = ACLEditor.Messages.DialogBoxes.SaveTitle(frmMain.LangID)
            'scegli percorso
        If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
            'apri file:
        FileOpen(1, Save.FileName, OpenMode.Binary)
            'scrivi struttura di dati:
        FilePut(1, acl) 'prenderà anche le stringhe
            'chiudi file :
        FileClose(1)
        'completato
        frmMain.AddLog(MsgLog.General.Completed(frmMain.LangID))
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub

    Private Sub cmdchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdchange.Click
        On Error GoTo err_
        'log
        frmMain.AddLog(MsgLog.ACLEditor.ChangeOwner(frmMain.LangID))
        'nuovo proprietario
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            frmMain.FileAcc.SetOwner(frmMain.UserID)
        Else
            'cartella
            frmMain.FolderAcc.SetOwner(frmMain.UserID)
        End If
        If frmMain.lstlist.SelectedItems(0).SubItems(2).Text = Main.Messages.List.File(frmMain.LangID) Then
            'file
            txtowner.Text = frmMain.FileAcc.GetOwner(frmMain.UserID.GetType).Translate(User.GetType).Value
        Else
            'cartella
            txtowner.Text = frmMain.FolderAcc.GetOwner(frmMain.UserID.GetType).Translate(User.GetType).Value
        End If
        frmMain.AddLog(MsgLog.ACLEditor.OwnerChanged(frmMain.LangID) & txtowner.Text)
        Exit Sub
err_:   frmMain.AddLog(MsgLog.General.ErrorOcc(frmMain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                frmMain.DoSaveLog()
                End
        End Select
    End Sub
End Class

' Runs the login dialog: it checks a typed user name and password against the in-memory user list
' in frmmain, and on success marks that user as logged in. It then saves the user file with every
' password encrypted, and restores the plain passwords in memory. The form-closing handler reads
' LoggedIn to decide whether closing the form means the login was abandoned.
Imports Languages.FilesAndFoldersAccess.LogIn
Public Class frmlogwin
    ''' <summary>
    ''' Set True only after a successful login, so that closing the form afterwards does not reset
    ''' frmmain's login state.
    ''' </summary>
    Dim LoggedIn As Boolean = False
    Dim Index As Integer = -1
    Public LogInView As Integer

    Private Sub frmlogin_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error GoTo ErrHandler
        ' Covers both Close and Escape before any successful login: the session is cleared to the
        ' NotLogged user.
        If LoggedIn = False Then
            frmmain.LoggedUser = frmmain.NotLogged
            frmmain.Logged = False
        End If

        Exit Sub
ErrHandler:    'User defined error handler
        ' MsgError picks the recovery. Nxt skips the failing line, Same does nothing here so the
        ' sub ends, and Exi terminates the whole application.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub frmlogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo ErrHandler
        Dim aa As Object
        Call frmLogIn.InterfaceTexts(Me, frmmain.LangID)
        cmbname.Items.Clear()
        frmmain.Logged = False
        ' Names are listed only when LogInView is 1; otherwise the combo stays empty and the name
        ' must be typed.
        If LogInView = 1 Then
            For aa = 0 To UBound(frmmain.UsersFile.Users, 1) Step 1
                cmbname.Items.Add(frmmain.UsersFile.Users(aa).Name)
            Next aa
        End If
        Exit Sub
ErrHandler:    'User defined error handler
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub cmdlog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdlog.Click
        On Error GoTo ErrHandler
        Dim aa As Object
        Index = -1
        ' The loop does not stop at the first match, so duplicate names resolve to the last one;
        ' matches at 1 and 3 give Index 3.
        For aa = 0 To UBound(frmmain.UsersFile.Users, 1) Step 1
            If frmmain.UsersFile.Users(aa).Name = cmbname.Text Then
                Index = aa
            End If
        Next aa
        If Index = -1 Then
            MsgBox(Messages.Users.CantFind(frmmain.LangID), MsgBoxStyle.Critical)
            Exit Sub
        End If
        If frmmain.UsersFile.Users(Index).PWD = txtpwd.Text Then
            frmmain.LoggedUser = frmmain.UsersFile.Users(Index)
            frmmain.Logged = True

            ' The same fixed parameters are used for Encrypt here and Decrypt below, so the
            ' passwords come back unchanged.
            Dim TempEnc As New Crypt
            TempEnc.MValue = 5
            TempEnc.QValue = 4
            TempEnc.AValue = 1
            TempEnc.BValue = 86
            TempEnc.CValue = 15

            For aa = 0 To frmmain.UsersFile.Users.GetUpperBound(0) Step 1
                ' The key parameter depends on each user's position: user 0 uses 2, and user 3
                ' uses 5.
                TempEnc.DValue = aa + 2
                frmmain.UsersFile.Users(aa).PWD = TempEnc.Encrypt(frmmain.UsersFile.Users(aa).PWD)
            Next aa

            ' Assigned after encryption, so at write time LastUser carries the encrypted password
            ' form.
            frmmain.UsersFile.LastUser = frmmain.UsersFile.Users(Index)
            FileOpen(1, frmmain.ProgPath & "\Users.FFA", OpenMode.Binary)
            FilePut(1, frmmain.UsersFile)
            FileClose(1)

            TempEnc.MValue = 5
            TempEnc.QValue = 4
            TempEnc.AValue = 1
            TempEnc.BValue = 86
            TempEnc.CValue = 15

            For aa = 0 To frmmain.UsersFile.Users.GetUpperBound(0) Step 1
                TempEnc.DValue = aa + 2
                frmmain.UsersFile.Users(aa).PWD = TempEnc.Decrypt(frmmain.UsersFile.Users(aa).PWD)
            Next aa
            ' Must come before Close, because the FormClosing handler runs during Close and checks
            ' this flag.
            LoggedIn = True
            Me.Close()
        Else
            MsgBox(Messages.Users.Wrong(frmmain.LangID), MsgBoxStyle.Critical)
        End If
        Exit Sub
ErrHandler:    'User defined error handler
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                ' Unlike the other handlers, Same retries the failing line here.
                Resume
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub cmbname_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbname.KeyUp
        If e.KeyCode = Keys.Enter Then
            cmdlog.Select()
            ' The key event args pass as plain EventArgs; Select moves focus to the button before
            ' the login is attempted.
            cmdlog_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            cmdclose_Click(sender, e)
        End If
    End Sub

    Private Sub txtpwd_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtpwd.KeyUp
        If e.KeyCode = Keys.Enter Then
            cmdlog.Select()
            cmdlog_Click(sender, e)
        ElseIf e.KeyCode = Keys.Escape Then
            cmdclose_Click(sender, e)
        End If
    End Sub
End Class

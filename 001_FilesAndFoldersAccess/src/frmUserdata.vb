''' <summary>
''' Sid Manager › Users › Add/Edit: the name, description and group of a user of a PC of the library,
''' and its Sid, loaded from a *.sid file (Windows users › Export Sid).
''' </summary>
Public Class frmUserdata
    ''' <summary>
    ''' The user's binary Sid: set by the caller before Edit, or read by Load Sid.
    ''' </summary>
    Public Sid() As Byte

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        If Sid Is Nothing Then
            MsgBox(Languages.FilesAndFoldersAccess.Userdata.Messages.Msg.SelectUser(frmmain.LangID), MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        frmsidmanager.Canceled = False
        frmsidmanager.UserName = txtname.Text
        frmsidmanager.UserDesc = txtdesc.Text
        frmsidmanager.UserGroup = txtgroup.Text
        frmsidmanager.UserSid = Sid
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        frmsidmanager.Canceled = True
        Me.Close()
    End Sub

    Private Sub cmdload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdload.Click
        On Error GoTo Err
        Dim Loaded As New frmmain.Sid
        Open.Title = Languages.FilesAndFoldersAccess.WinUsers.Messages.DialogBoxes.OpenTitle(frmmain.LangID)
        If Open.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        FileOpen(1, Open.FileName, OpenMode.Binary)
        FileGet(1, Loaded)
        FileClose(1)
        Sid = Loaded.BinaryForm
        If txtname.Text = "" Then txtname.Text = Loaded.UserName
        txtsid.Text = New Security.Principal.SecurityIdentifier(Sid, 0).Value
        Exit Sub
Err:    Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub frmUserdata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        Languages.FilesAndFoldersAccess.Userdata.frmUserdata.InterfaceTexts(Me, frmmain.LangID)
        txtsid.Text = ""
        If Sid IsNot Nothing Then txtsid.Text = New Security.Principal.SecurityIdentifier(Sid, 0).Value
        Exit Sub
Err:    Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub
End Class

''' <summary>
''' Help › LogIn information: the logged user (frmmain.LoggedUser), its level and its rights.
''' </summary>
Public Class frmUserInfo
    Private Sub frmUserInfo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        ' The texts also list the rights' names, in the order of the fields of a user.
        Languages.FilesAndFoldersAccess.UserInfo.frmUserInfo.InterfaceTexts(Me, frmmain.LangID)
        With frmmain.LoggedUser
            lbluser.Text = .Name
            lbllevel.Text = .Level
            Dim Rights() As Boolean = {.LoadList, .SaveList, .AddItems, .RemoveItems, .SeeACL, .EditACL, .AutoLogIn, .LoadUser, .SaveUser, _
                                       .ChangeOther, .RAS, .SeeWinUsers, .ChangeWinUser, .SidManager, .PrintList, .PrintACL, .ChangeSettings}
            For i As Integer = 0 To Rights.GetUpperBound(0)
                lstrights.SetItemChecked(i, Rights(i))
            Next
        End With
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

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub
End Class

''' <summary>
''' Asks the user to type a password again and passes the typed text to frmusersmanager.ConfPWD when
''' they confirm. Setting OldPWD to True before showing the form swaps the prompt for an
''' old-password message. Load clears the flag, so it has to be set again for each showing. Runtime
''' errors in either handler are logged, then a MsgError dialog decides whether to resume, leave the
''' handler, or save the log and end the program.
''' </summary>
Public Class frmconfPWD
    Public OldPWD As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub cmdconfirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdconfirm.Click
        On Error GoTo err_err

        ' The text is handed back only through this shared field. Closing the window without
        ' confirming leaves the field unchanged.
        frmusersmanager.ConfPWD = txtPWD.Text
        Languages.FilesAndFoldersAccess.ConfirmPWD.frmConfirmPWD.InterfaceTexts(Me, frmmain.LangID)
        Me.Close()
        Exit Sub

err_err:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                ' The log is saved first because End stops the program at once, without any
                ' further form events.
                frmmain.DoSaveLog()
                End
        End Select

    End Sub

    Private Sub frmconfPWD_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_err

        Languages.FilesAndFoldersAccess.ConfirmPWD.frmConfirmPWD.InterfaceTexts(Me, frmmain.LangID)
        If OldPWD = True Then
            Label1.Text = Languages.FilesAndFoldersAccess.UsersManager.Messages.Password.OldPWD(frmmain.LangID)
            OldPWD = False
        End If
        ' Clears text left from an earlier showing, so a reused instance starts empty.
        txtPWD.Text = ""
        Exit Sub

err_err:
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select

    End Sub
End Class

Imports Microsoft.Win32

''' <summary>
''' File › Settings: the values that the program reads at start from its registry key (language,
''' names in the log-in window, Windows user at start, saving of the log and its path), and the
''' built-in groups window. The values take effect at the next start.
''' </summary>
Public Class frmsettings
    Private Sub frmsettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        Languages.FilesAndFoldersAccess.Settings.frmSettings.InterfaceTexts(Me, frmmain.LangID)
        cmblang.Items.Clear()
        cmblang.Items.AddRange(Languages.Languages.AvvLang())
        With Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access")
            cmblang.SelectedIndex = CInt(.GetValue("Language"))
            chkloginview.Checked = (CInt(.GetValue("LogInView")) = 1)
            chkchangeuser.Checked = CBool(.GetValue("ChangeUser"))
            chksavelog.Checked = CBool(.GetValue("SaveLog"))
            txtlogpath.Text = CStr(.GetValue("LogPath"))
        End With
        Exit Sub
Err:    frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))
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

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        On Error GoTo Err
        ' The values are written as the installer writes them: the language as a number, the
        ' others as text.
        With Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True)
            .SetValue("Language", cmblang.SelectedIndex)
            .SetValue("LogInView", If(chkloginview.Checked, "1", "0"))
            .SetValue("ChangeUser", CStr(chkchangeuser.Checked))
            .SetValue("SaveLog", CStr(chksavelog.Checked))
            .SetValue("LogPath", txtlogpath.Text)
        End With
        frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.Completed(frmmain.LangID))
        Me.Close()
        Exit Sub
Err:    frmmain.AddLog(Languages.FilesAndFoldersAccess.MsgLog.General.ErrorOcc(frmmain.LangID))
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

    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        dlglog.Title = Languages.FilesAndFoldersAccess.Main.Messages.DialogBoxes.SetLogPath(frmmain.LangID)
        If dlglog.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        txtlogpath.Text = dlglog.FileName
    End Sub

    Private Sub cmdbig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbig.Click
        frmBIG.ShowDialog()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Me.Close()
    End Sub
End Class

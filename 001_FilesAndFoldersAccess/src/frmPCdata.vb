' A dialog that returns a name and description to frmsidmanager through its shared PCName, PCDesc
' and Canceled fields; Cancel sets only the flag, and loading applies interface texts for
' frmmain.LangID.
Imports Languages.FilesAndFoldersAccess

Public Class frmPCdata
    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        frmsidmanager.Canceled = False
        frmsidmanager.PCName = txtname.Text
        frmsidmanager.PCDesc = txtdesc.Text
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        frmsidmanager.Canceled = True
        Me.Close()
    End Sub

    Private Sub frmPCdata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        Languages.FilesAndFoldersAccess.PCdata.frmPCdata.InterfaceTexts(Me, frmmain.LangID)
        Exit Sub
' The MsgError answer picks the path: continue after the failing line, leave the load, or end the
' whole program.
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

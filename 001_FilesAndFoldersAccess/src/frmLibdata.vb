''' <summary>
''' Sid Manager › Library properties: the name and description of the library.
''' </summary>
Public Class frmLibdata
    ''' <summary>
    ''' Hands the typed name and description to frmsidmanager's fields and marks the dialog as not
    ''' canceled before closing.
    ''' </summary>
    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        frmsidmanager.Canceled = False
        frmsidmanager.LibName = txtname.Text
        frmsidmanager.LibDesc = txtdesc.Text
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        ' Only Canceled changes here, so LibName and LibDesc keep whatever values they held
        ' before.
        frmsidmanager.Canceled = True
        Me.Close()
    End Sub

    Private Sub frmLibdata_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        Languages.FilesAndFoldersAccess.Libdata.frmLibdata.InterfaceTexts(Me, frmmain.LangID)
        Exit Sub
' MsgError's result picks the path: Nxt resumes after the failing statement, Same leaves the sub,
' Exi ends the whole application.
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

''' <summary>
''' Lets the user pick one entry, by its text, from frmmain.lstlist and reports its position through
''' frmsidmanager.SelectedItem, where -1 means cancel. The combo list is rebuilt on every load, so
''' its indices follow lstlist order at that moment.
''' </summary>
Public Class frmitem

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        ' SelectedIndex is also -1 when nothing is chosen, so OK without a choice reports the same
        ' value as cancel.
        frmsidmanager.SelectedItem = cmbitems.SelectedIndex
        Me.Close()
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        frmsidmanager.SelectedItem = -1
        Me.Close()
    End Sub

    Private Sub frmitem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo err_err

        Languages.FilesAndFoldersAccess.Itemselect.frmitem.InterfaceTexts(Me, frmmain.LangID)
        cmbitems.Items.Clear()
        For i As Object = 0 To frmmain.lstlist.Items.Count - 1
            cmbitems.Items.Add(frmmain.lstlist.Items.Item(i).Text)
        Next
        Exit Sub

err_err:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End
        End Select

    End Sub
End Class

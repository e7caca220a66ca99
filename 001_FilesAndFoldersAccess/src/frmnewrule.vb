Imports Languages.FilesAndFoldersAccess
Imports MsgError
Imports System.Security
Imports System.Security.AccessControl
Imports System.Security.Principal

Public Class frmnewrule
    ''' <summary>
    ''' Built only so its enum properties can supply the FileSystemRights and AccessControlType
    ''' types for Enum.Parse.
    ''' </summary>
    Dim TempR As New FileSystemAccessRule(frmmain.UserID, FileSystemRights.AppendData, AccessControlType.Allow)   'Used to get enum
    ''' <summary>
    ''' Read back only when the everyone box is checked, after cmdsave_Click has stored the current
    ''' user here.
    ''' </summary>
    Dim OldUser As New SecurityIdentifier("S-1-1-0")

    Private Sub frmnewrule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err
        Dim i As Object
        Dim items As String()
        Languages.FilesAndFoldersAccess.NewRule.frmnewrule.InterfaceTexts(Me, frmmain.LangID)
        Dim tr As New FileSystemAccessRule(frmmain.UserID, FileSystemRights.Write, AccessControlType.Allow)  'Used to the list of all possible events
        chkeveryone.Checked = False
        ' Only Save makes a rule: a window closed otherwise leaves it cancelled.
        frmACLEditor.Canceled = True
        cmbevent.Items.Clear()
        ' The list comes from the FileSystemRights enum names, so each entry parses back with
        ' Enum.Parse.
        items = [Enum].GetNames(tr.FileSystemRights.GetType)   'I did this only to search the names of the events
        For i = 0 To UBound(items)
            cmbevent.Items.Add(items(i))
        Next
        Exit Sub
' A result of 0 resumes at the next statement, 1 leaves the sub, and 2 ends the whole application.
Err:    Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        On Error GoTo Err
        ' Only the case of denying FullControl to everyone asks first. Answering No keeps the
        ' dialog open with nothing set.
        If cmbevent.SelectedItem.ToString = "FullControl" And cmbtype.SelectedItem.ToString = "Deny" And chkeveryone.Checked = True Then
            If MsgBox(Languages.FilesAndFoldersAccess.NewRule.Messages.Rules.DoAdd(frmmain.LangID), MsgBoxStyle.YesNo) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' The rule takes frmmain.UserID when it is built, so the shared user is swapped in and
        ' restored afterwards, or by the error handler when it leaves the routine.
        If chkeveryone.Checked = True Then
            OldUser = frmmain.UserID
            frmmain.UserID = frmmain.Everyone
        End If
        Dim R As New FileSystemAccessRule(frmmain.UserID, System.Enum.Parse(TempR.FileSystemRights.GetType, cmbevent.SelectedItem.ToString), System.Enum.Parse(TempR.AccessControlType.GetType, cmbtype.Text))
        frmACLEditor.Rule = R
        frmACLEditor.Canceled = IsNothing(R)
        frmsidmanager.MainRule = R
        If chkeveryone.Checked = True Then
            frmmain.UserID = OldUser
        End If
        Me.Close()
        Exit Sub
Err:    Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                If frmmain.UserID Is frmmain.Everyone Then frmmain.UserID = OldUser
                Exit Sub
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        frmACLEditor.Canceled = True
        Me.Close()
    End Sub

End Class

' Stand-in for MsgError.dll, the error dialog that Files & Folders Access and its installer call
' from every error handler. The real library is not in this repository; this one is written from
' its callers: it shows the error in a modal dialog owned by the calling form and returns the
' user's choice as 0 (go on after the failing statement), 1 (leave the routine) or 2 (end the
' program).

''' <summary>
''' The error dialog.
''' </summary>
Public Class MsgError
    Inherits Form

    ''' <summary>
    ''' The three answers under the name that frmtemplist gives them.
    ''' </summary>
    Public Enum GetAResult
        [Resume] = 0
        Cancel = 1
        Terminate = 2
    End Enum

    ''' <summary>
    ''' Shows the error and returns 0 (Continue), 1 (Cancel; also when the dialog is closed) or 2 (Quit).
    ''' </summary>
    ''' <param name="Owner">The form whose routine failed.</param>
    ''' <param name="e">The error, Err of the failing routine.</param>
    Public Shared Function MsgError(ByVal Owner As Object, ByVal e As ErrObject) As Integer
        Using Dialog As New MsgError
            Dialog.lblerror.Text = "Error " & e.Number & ": " & e.Description
            Dim Answer As DialogResult = Dialog.ShowDialog(TryCast(Owner, IWin32Window))
            Select Case Answer
                Case DialogResult.Ignore
                    Return 0
                Case DialogResult.Abort
                    Return 2
                Case Else
                    Return 1
            End Select
        End Using
    End Function

    Private lblerror As New Label With {.Location = New Point(12, 12), .Size = New Size(380, 60)}

    Private Sub New()
        Me.Text = "Error"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(404, 115)
        Me.Controls.Add(lblerror)
        AddButton("Continue", DialogResult.Ignore, 155)
        AddButton("Cancel", DialogResult.Cancel, 238)
        AddButton("Quit", DialogResult.Abort, 321)
    End Sub

    Private Sub AddButton(ByVal Text As String, ByVal Result As DialogResult, ByVal Left As Integer)
        Dim Button As New Button With {.Text = Text, .Name = "cmd" & Text.ToLower(), .DialogResult = Result, .Location = New Point(Left, 80), .Size = New Size(75, 23)}
        Me.Controls.Add(Button)
    End Sub
End Class

' The same three answers under the names that the other callers give them.
Public Enum [Resume]
    Nxt = 0
    Same = 1
    Exi = 2
End Enum

Public Enum Response
    Ignore = 0
    Retry = 1
    Quit = 2
End Enum

Public Enum Err_Action
    Resume_Next = 0
    Exit_Sub = 1
    End_App = 2
End Enum

Public Enum FFAMsgError
    [Resume] = 0
    Canc = 1
    [Exit] = 2
End Enum

Public Enum MsgErrorResult
    Continue_Renamed = 0
    Retry = 1
    Exit_Renamed = 2
End Enum

Public Module Results
    Public Const Ignore As Integer = 0
    Public Const IgnoreAll As Integer = 1
    Public Const Quit As Integer = 2
End Module

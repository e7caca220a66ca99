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

' The three answers, as the callers compare them: Nxt goes on after the failing statement, Same
' leaves the routine (or retries it, where the caller does so), Exi ends the program.
Public Enum [Resume]
    Nxt = 0
    Same = 1
    Exi = 2
End Enum

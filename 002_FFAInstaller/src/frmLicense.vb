' License step of the installer, shown after the language choice: its texts come from the shared
' Lang index, Next opens frmsettings and closes this form, and Close asks for confirmation in the
' chosen language. The paint handler draws the same two blue-to-white bands as the language form.
Imports Languages
Public Class frmLicense

    Private Sub frmLicense_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = Me.CreateGraphics
        Dim i As Integer
        For i = 0 To 255

            Dim col As Color = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(col)
                g.DrawLine(P, i, 48, 500 - i, 48)
                g.DrawLine(P, i, 47, 500 - i, 47)
            End Using

        Next

        For i = 0 To 255

            Dim col As Color = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(col)
                g.DrawLine(P, i, 343, 500 - i, 343)
                g.DrawLine(P, i, 342, 500 - i, 342)
            End Using

        Next
        g.Dispose()
    End Sub

    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click

        frmsettings.Show()
        frmsettings.BringToFront()
        Me.Close()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Dim Msg As String = "Do you really want exit?"
        ' Lang is always set by the language form before this form opens, so the localized message
        ' replaces the English default.
        Msg = Installer.General.CloseMsg(Lang)

        If MsgBox(Msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            End
        End If
    End Sub


    Private Sub frmLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Installer.License.InterfaceTexts(Me, Lang)
    End Sub
End Class

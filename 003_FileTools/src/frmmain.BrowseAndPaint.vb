' Paints the form black with two green ellipses above the notes list, and lets the user pick a
' file whose path goes into the path box, with a logged note.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    Friend WithEvents lstnotes As System.Windows.Forms.ListView
    Friend WithEvents Open As System.Windows.Forms.OpenFileDialog


    Private Sub cmdbrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdbrowse.Click
        Open.Title = Languages.FileTools.Main.MsgLog.BackUp.SelectFile(LangID)
        Open.Filter = "All files (*.*)|*.*"
        Open.FilterIndex = 0
        ' Cancelling keeps the previous path, log and button states.
        If Open.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        txtpath.Text = Open.FileName()
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.FileSelected(LangID), Messages.MessageTypes.Note)
        ' Both action buttons are turned off whenever a new file is chosen.
        cmddetails.Enabled = False
        cmdunpackbackup.Enabled = False
    End Sub


    Private Sub frmmain_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = e.Graphics
        Dim p As New Pen(Color.FromArgb(0, 255, 0))
        g.Clear(Color.Black)
        ' With width 800, this ellipse spans x -300 to 500 and the next spans 300 to 1100,
        ' overlapping in the middle quarter; both reach down to the list's top.
        g.DrawEllipse(p, New RectangleF(-Me.Width / 8 * 3, 0, Me.Width, lstnotes.Top))
        g.DrawEllipse(p, New RectangleF(Me.Width / 8 * 3, 0, Me.Width, lstnotes.Top))
        ' A new pen is created on each paint, so it is released here every time.
        p.Dispose()

    End Sub


End Class

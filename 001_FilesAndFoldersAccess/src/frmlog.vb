''' <summary>
''' The session log (frmmain.Log), kept up to date by frmmain.AddLog while the window is shown.
''' </summary>
Public Class frmlog
    ''' <summary>
    ''' True while the window is open.
    ''' </summary>
    Public Shadows Shown As Boolean = False

    ''' <summary>
    ''' Shows every line of frmmain.Log, the last one in view.
    ''' </summary>
    Public Shadows Sub Update()
        lstlog.Items.Clear()
        lstlog.Items.AddRange(frmmain.Log)
        lstlog.TopIndex = Math.Max(0, lstlog.Items.Count - lstlog.ClientSize.Height \ lstlog.ItemHeight)
    End Sub

    Private Sub frmlog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Shown = True
        Update()
    End Sub

    Private Sub frmlog_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Shown = False
    End Sub
End Class

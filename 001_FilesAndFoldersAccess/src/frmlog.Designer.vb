<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmlog
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lstlog = New System.Windows.Forms.ListBox()
        Me.SuspendLayout()
        '
        'lstlog
        '
        Me.lstlog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lstlog.HorizontalScrollbar = True
        Me.lstlog.IntegralHeight = False
        Me.lstlog.Location = New System.Drawing.Point(0, 0)
        Me.lstlog.Name = "lstlog"
        Me.lstlog.Size = New System.Drawing.Size(420, 200)
        Me.lstlog.TabIndex = 0
        '
        'frmlog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 200)
        Me.Controls.Add(Me.lstlog)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmlog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Log"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstlog As System.Windows.Forms.ListBox
End Class

Namespace FilesAndFoldersAccess.AboutEng
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAboutEng
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblversion = New System.Windows.Forms.Label
        Me.lbldeveloper = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.cmdok = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Version:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 62)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Developer:"
        '
        'lblversion
        '
        Me.lblversion.AutoSize = True
        Me.lblversion.Location = New System.Drawing.Point(100, 40)
        Me.lblversion.Name = "lblversion"
        '
        'lbldeveloper
        '
        Me.lbldeveloper.AutoSize = True
        Me.lbldeveloper.Location = New System.Drawing.Point(100, 62)
        Me.lbldeveloper.Name = "lbldeveloper"
        '
        'txtdescription
        '
        Me.txtdescription.Location = New System.Drawing.Point(15, 88)
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.ReadOnly = True
        Me.txtdescription.Size = New System.Drawing.Size(317, 80)
        Me.txtdescription.TabIndex = 1
        '
        'cmdok
        '
        Me.cmdok.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdok.Location = New System.Drawing.Point(257, 178)
        Me.cmdok.Name = "cmdok"
        Me.cmdok.Size = New System.Drawing.Size(75, 23)
        Me.cmdok.TabIndex = 0
        Me.cmdok.Text = "OK"
        '
        'frmAboutEng
        '
        Me.AcceptButton = Me.cmdok
        Me.CancelButton = Me.cmdok
        Me.ClientSize = New System.Drawing.Size(344, 213)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblversion)
        Me.Controls.Add(Me.lbldeveloper)
        Me.Controls.Add(Me.txtdescription)
        Me.Controls.Add(Me.cmdok)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAboutEng"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Files & Folders Access"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblversion As System.Windows.Forms.Label
    Friend WithEvents lbldeveloper As System.Windows.Forms.Label
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents cmdok As System.Windows.Forms.Button
End Class
End Namespace

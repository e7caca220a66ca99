<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBIG
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBIG))
        Me.lstgroups = New System.Windows.Forms.CheckedListBox
        Me.cmdsave = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstgroups
        '
        Me.lstgroups.FormattingEnabled = True
        Me.lstgroups.Items.AddRange(New Object() {"Account Operators", "Administrators", "Anonymous", "Authenticated Users", "Backup Operators", "Batch", "Dialup", "Guests", "Incoming Forest Trust Builders", "Network", "Network Configuration Operators", "Performance Logon Users", "Performance Monitor Users", "Power Users", "Pre-Windows 2000 Compatible Access", "Print Operators", "Remote Desktop Users", "Replicators", "Service", "Sever Operators", "Terminal License Service", "Users", "Windows Authorization Access Group"})
        Me.lstgroups.Location = New System.Drawing.Point(12, 12)
        Me.lstgroups.Name = "lstgroups"
        Me.lstgroups.Size = New System.Drawing.Size(268, 244)
        Me.lstgroups.Sorted = True
        Me.lstgroups.TabIndex = 0
        '
        'cmdsave
        '
        Me.cmdsave.Location = New System.Drawing.Point(12, 262)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(75, 23)
        Me.cmdsave.TabIndex = 1
        Me.cmdsave.Text = "Save"
        Me.cmdsave.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(205, 262)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 2
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'frmBIG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(292, 295)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.lstgroups)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmBIG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "BUILTIN Groups"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lstgroups As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsettings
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmblang = New System.Windows.Forms.ComboBox()
        Me.chkloginview = New System.Windows.Forms.CheckBox()
        Me.chkchangeuser = New System.Windows.Forms.CheckBox()
        Me.chksavelog = New System.Windows.Forms.CheckBox()
        Me.txtlogpath = New System.Windows.Forms.TextBox()
        Me.cmdbrowse = New System.Windows.Forms.Button()
        Me.cmdbig = New System.Windows.Forms.Button()
        Me.cmdsave = New System.Windows.Forms.Button()
        Me.cmdcancel = New System.Windows.Forms.Button()
        Me.dlglog = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Language:"
        '
        'cmblang
        '
        Me.cmblang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmblang.FormattingEnabled = True
        Me.cmblang.Location = New System.Drawing.Point(100, 12)
        Me.cmblang.Name = "cmblang"
        Me.cmblang.Size = New System.Drawing.Size(150, 21)
        Me.cmblang.TabIndex = 1
        '
        'chkloginview
        '
        Me.chkloginview.AutoSize = True
        Me.chkloginview.Location = New System.Drawing.Point(12, 42)
        Me.chkloginview.Name = "chkloginview"
        Me.chkloginview.Size = New System.Drawing.Size(240, 17)
        Me.chkloginview.TabIndex = 2
        Me.chkloginview.Text = "Show the users' names in the log-in window"
        Me.chkloginview.UseVisualStyleBackColor = True
        '
        'chkchangeuser
        '
        Me.chkchangeuser.AutoSize = True
        Me.chkchangeuser.Location = New System.Drawing.Point(12, 65)
        Me.chkchangeuser.Name = "chkchangeuser"
        Me.chkchangeuser.Size = New System.Drawing.Size(190, 17)
        Me.chkchangeuser.TabIndex = 3
        Me.chkchangeuser.Text = "Choose the Windows user at start"
        Me.chkchangeuser.UseVisualStyleBackColor = True
        '
        'chksavelog
        '
        Me.chksavelog.AutoSize = True
        Me.chksavelog.Location = New System.Drawing.Point(12, 88)
        Me.chksavelog.Name = "chksavelog"
        Me.chksavelog.Size = New System.Drawing.Size(100, 17)
        Me.chksavelog.TabIndex = 4
        Me.chksavelog.Text = "Save the log to:"
        Me.chksavelog.UseVisualStyleBackColor = True
        '
        'txtlogpath
        '
        Me.txtlogpath.Location = New System.Drawing.Point(12, 111)
        Me.txtlogpath.Name = "txtlogpath"
        Me.txtlogpath.Size = New System.Drawing.Size(279, 20)
        Me.txtlogpath.TabIndex = 5
        '
        'cmdbrowse
        '
        Me.cmdbrowse.Location = New System.Drawing.Point(297, 109)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(75, 23)
        Me.cmdbrowse.TabIndex = 6
        Me.cmdbrowse.Text = "Browse"
        Me.cmdbrowse.UseVisualStyleBackColor = True
        '
        'cmdbig
        '
        Me.cmdbig.Location = New System.Drawing.Point(12, 140)
        Me.cmdbig.Name = "cmdbig"
        Me.cmdbig.Size = New System.Drawing.Size(120, 23)
        Me.cmdbig.TabIndex = 7
        Me.cmdbig.Text = "BUILTIN Groups"
        Me.cmdbig.UseVisualStyleBackColor = True
        '
        'cmdsave
        '
        Me.cmdsave.Location = New System.Drawing.Point(12, 172)
        Me.cmdsave.Name = "cmdsave"
        Me.cmdsave.Size = New System.Drawing.Size(75, 23)
        Me.cmdsave.TabIndex = 8
        Me.cmdsave.Text = "Save"
        Me.cmdsave.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Location = New System.Drawing.Point(297, 172)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdcancel.TabIndex = 9
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'dlglog
        '
        Me.dlglog.Filter = "Log files(*.log)|*.log"
        '
        'frmsettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(384, 207)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdsave)
        Me.Controls.Add(Me.cmdbig)
        Me.Controls.Add(Me.cmdbrowse)
        Me.Controls.Add(Me.txtlogpath)
        Me.Controls.Add(Me.chksavelog)
        Me.Controls.Add(Me.chkchangeuser)
        Me.Controls.Add(Me.chkloginview)
        Me.Controls.Add(Me.cmblang)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmsettings"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmblang As System.Windows.Forms.ComboBox
    Friend WithEvents chkloginview As System.Windows.Forms.CheckBox
    Friend WithEvents chkchangeuser As System.Windows.Forms.CheckBox
    Friend WithEvents chksavelog As System.Windows.Forms.CheckBox
    Friend WithEvents txtlogpath As System.Windows.Forms.TextBox
    Friend WithEvents cmdbrowse As System.Windows.Forms.Button
    Friend WithEvents cmdbig As System.Windows.Forms.Button
    Friend WithEvents cmdsave As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents dlglog As System.Windows.Forms.SaveFileDialog
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsettings
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsettings))
        Me.cmdnext = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdback = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmblang = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtpath = New System.Windows.Forms.TextBox
        Me.cmdBrowse = New System.Windows.Forms.Button
        Me.Folder = New System.Windows.Forms.FolderBrowserDialog
        Me.chkallprograms = New System.Windows.Forms.CheckBox
        Me.chkdesktop = New System.Windows.Forms.CheckBox
        Me.chkUninstall = New System.Windows.Forms.CheckBox
        Me.chkupdate = New System.Windows.Forms.CheckBox
        Me.txtallprogpath = New System.Windows.Forms.TextBox
        Me.chkpsexec = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdnext
        '
        Me.cmdnext.Location = New System.Drawing.Point(324, 346)
        Me.cmdnext.Name = "cmdnext"
        Me.cmdnext.Size = New System.Drawing.Size(75, 23)
        Me.cmdnext.TabIndex = 3
        Me.cmdnext.Text = "Next ->"
        Me.cmdnext.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(405, 346)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 2
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(448, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Files && Folders - Settings"
        '
        'cmdback
        '
        Me.cmdback.Location = New System.Drawing.Point(243, 346)
        Me.cmdback.Name = "cmdback"
        Me.cmdback.Size = New System.Drawing.Size(75, 23)
        Me.cmdback.TabIndex = 7
        Me.cmdback.Text = "<- Back"
        Me.cmdback.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 129)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Select a language for the program:"
        '
        'cmblang
        '
        Me.cmblang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmblang.FormattingEnabled = True
        Me.cmblang.Location = New System.Drawing.Point(188, 126)
        Me.cmblang.Name = "cmblang"
        Me.cmblang.Size = New System.Drawing.Size(138, 21)
        Me.cmblang.TabIndex = 9
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Program Path:"
        '
        'txtpath
        '
        Me.txtpath.Location = New System.Drawing.Point(109, 153)
        Me.txtpath.Name = "txtpath"
        Me.txtpath.Size = New System.Drawing.Size(217, 20)
        Me.txtpath.TabIndex = 11
        Me.txtpath.Text = "C:\Programmi\TelriVio\F&FA"
        '
        'cmdBrowse
        '
        Me.cmdBrowse.Location = New System.Drawing.Point(332, 153)
        Me.cmdBrowse.Name = "cmdBrowse"
        Me.cmdBrowse.Size = New System.Drawing.Size(57, 20)
        Me.cmdBrowse.TabIndex = 12
        Me.cmdBrowse.Text = "Browse"
        Me.cmdBrowse.UseVisualStyleBackColor = True
        '
        'chkallprograms
        '
        Me.chkallprograms.AutoSize = True
        Me.chkallprograms.Checked = True
        Me.chkallprograms.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkallprograms.Location = New System.Drawing.Point(18, 179)
        Me.chkallprograms.Name = "chkallprograms"
        Me.chkallprograms.Size = New System.Drawing.Size(147, 17)
        Me.chkallprograms.TabIndex = 13
        Me.chkallprograms.Text = "Add All Programs shortcut"
        Me.chkallprograms.UseVisualStyleBackColor = True
        '
        'chkdesktop
        '
        Me.chkdesktop.AutoSize = True
        Me.chkdesktop.Checked = True
        Me.chkdesktop.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkdesktop.Location = New System.Drawing.Point(18, 202)
        Me.chkdesktop.Name = "chkdesktop"
        Me.chkdesktop.Size = New System.Drawing.Size(129, 17)
        Me.chkdesktop.TabIndex = 14
        Me.chkdesktop.Text = "Add Desktop shortcut"
        Me.chkdesktop.UseVisualStyleBackColor = True
        '
        'chkUninstall
        '
        Me.chkUninstall.AutoSize = True
        Me.chkUninstall.Location = New System.Drawing.Point(18, 280)
        Me.chkUninstall.Name = "chkUninstall"
        Me.chkUninstall.Size = New System.Drawing.Size(65, 17)
        Me.chkUninstall.TabIndex = 16
        Me.chkUninstall.Text = "Uninstall"
        Me.chkUninstall.UseVisualStyleBackColor = True
        '
        'chkupdate
        '
        Me.chkupdate.AutoSize = True
        Me.chkupdate.Location = New System.Drawing.Point(18, 303)
        Me.chkupdate.Name = "chkupdate"
        Me.chkupdate.Size = New System.Drawing.Size(63, 17)
        Me.chkupdate.TabIndex = 18
        Me.chkupdate.Text = "UpDate"
        Me.chkupdate.UseVisualStyleBackColor = True
        '
        'txtallprogpath
        '
        Me.txtallprogpath.Location = New System.Drawing.Point(171, 177)
        Me.txtallprogpath.Name = "txtallprogpath"
        Me.txtallprogpath.Size = New System.Drawing.Size(218, 20)
        Me.txtallprogpath.TabIndex = 19
        Me.txtallprogpath.Text = "C:\Programmi\TelriVio\F&FA"
        '
        'chkpsexec
        '
        Me.chkpsexec.AutoSize = True
        Me.chkpsexec.Location = New System.Drawing.Point(18, 225)
        Me.chkpsexec.Name = "chkpsexec"
        Me.chkpsexec.Size = New System.Drawing.Size(119, 17)
        Me.chkpsexec.TabIndex = 20
        Me.chkpsexec.Text = "Include Psexec.exe"
        Me.chkpsexec.UseVisualStyleBackColor = True
        '
        'frmsettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 381)
        Me.Controls.Add(Me.chkpsexec)
        Me.Controls.Add(Me.txtallprogpath)
        Me.Controls.Add(Me.chkupdate)
        Me.Controls.Add(Me.chkUninstall)
        Me.Controls.Add(Me.chkdesktop)
        Me.Controls.Add(Me.chkallprograms)
        Me.Controls.Add(Me.cmdBrowse)
        Me.Controls.Add(Me.txtpath)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmblang)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdback)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdnext)
        Me.Controls.Add(Me.cmdclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmsettings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Files & Foldres Access - Settings"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdnext As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdback As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmblang As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtpath As System.Windows.Forms.TextBox
    Friend WithEvents cmdBrowse As System.Windows.Forms.Button
    Friend WithEvents Folder As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents chkallprograms As System.Windows.Forms.CheckBox
    Friend WithEvents chkdesktop As System.Windows.Forms.CheckBox
    Friend WithEvents chkUninstall As System.Windows.Forms.CheckBox
    Friend WithEvents chkupdate As System.Windows.Forms.CheckBox
    Friend WithEvents txtallprogpath As System.Windows.Forms.TextBox
    Friend WithEvents chkpsexec As System.Windows.Forms.CheckBox
End Class

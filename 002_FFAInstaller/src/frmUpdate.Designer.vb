<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmupdate
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l.elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmupdate))
        Me.txtpath = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmblang = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdback = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdnext = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.chklist = New System.Windows.Forms.CheckBox
        Me.chkusers = New System.Windows.Forms.CheckBox
        Me.Progress = New System.Windows.Forms.ProgressBar
        Me.chkpsexec = New System.Windows.Forms.CheckBox
        Me.chkBIG = New System.Windows.Forms.CheckBox
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtpath
        '
        Me.txtpath.Location = New System.Drawing.Point(109, 155)
        Me.txtpath.Name = "txtpath"
        Me.txtpath.ReadOnly = True
        Me.txtpath.Size = New System.Drawing.Size(217, 20)
        Me.txtpath.TabIndex = 27
        Me.txtpath.Text = "C:\Programmi\TelriVio\F&FA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Program Path:"
        '
        'cmblang
        '
        Me.cmblang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmblang.FormattingEnabled = True
        Me.cmblang.Location = New System.Drawing.Point(188, 128)
        Me.cmblang.Name = "cmblang"
        Me.cmblang.Size = New System.Drawing.Size(138, 21)
        Me.cmblang.TabIndex = 25
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 131)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(170, 13)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Select a language for the program:"
        '
        'cmdback
        '
        Me.cmdback.Location = New System.Drawing.Point(245, 346)
        Me.cmdback.Name = "cmdback"
        Me.cmdback.Size = New System.Drawing.Size(75, 23)
        Me.cmdback.TabIndex = 23
        Me.cmdback.Text = "<- Back"
        Me.cmdback.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(450, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(118, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Files && Folders - Update"
        '
        'cmdnext
        '
        Me.cmdnext.Location = New System.Drawing.Point(326, 346)
        Me.cmdnext.Name = "cmdnext"
        Me.cmdnext.Size = New System.Drawing.Size(75, 23)
        Me.cmdnext.TabIndex = 20
        Me.cmdnext.Text = "Start"
        Me.cmdnext.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(407, 346)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 19
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'chklist
        '
        Me.chklist.AutoSize = True
        Me.chklist.Checked = True
        Me.chklist.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chklist.Location = New System.Drawing.Point(18, 181)
        Me.chklist.Name = "chklist"
        Me.chklist.Size = New System.Drawing.Size(80, 17)
        Me.chklist.TabIndex = 29
        Me.chklist.Text = "Update List"
        Me.chklist.UseVisualStyleBackColor = True
        '
        'chkusers
        '
        Me.chkusers.AutoSize = True
        Me.chkusers.Checked = True
        Me.chkusers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkusers.Location = New System.Drawing.Point(18, 204)
        Me.chkusers.Name = "chkusers"
        Me.chkusers.Size = New System.Drawing.Size(91, 17)
        Me.chkusers.TabIndex = 30
        Me.chkusers.Text = "Update Users"
        Me.chkusers.UseVisualStyleBackColor = True
        '
        'Progress
        '
        Me.Progress.Location = New System.Drawing.Point(12, 279)
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(470, 13)
        Me.Progress.TabIndex = 33
        '
        'chkpsexec
        '
        Me.chkpsexec.AutoSize = True
        Me.chkpsexec.Location = New System.Drawing.Point(18, 227)
        Me.chkpsexec.Name = "chkpsexec"
        Me.chkpsexec.Size = New System.Drawing.Size(119, 17)
        Me.chkpsexec.TabIndex = 38
        Me.chkpsexec.Text = "Include Psexec.exe"
        Me.chkpsexec.UseVisualStyleBackColor = True
        '
        'chkBIG
        '
        Me.chkBIG.AutoSize = True
        Me.chkBIG.Checked = True
        Me.chkBIG.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBIG.Location = New System.Drawing.Point(18, 250)
        Me.chkBIG.Name = "chkBIG"
        Me.chkBIG.Size = New System.Drawing.Size(112, 17)
        Me.chkBIG.TabIndex = 39
        Me.chkBIG.Text = "Update BuiltIn List"
        Me.chkBIG.UseVisualStyleBackColor = True
        Me.chkBIG.Visible = False
        '
        'frmupdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 381)
        Me.Controls.Add(Me.chkBIG)
        Me.Controls.Add(Me.chkpsexec)
        Me.Controls.Add(Me.Progress)
        Me.Controls.Add(Me.chkusers)
        Me.Controls.Add(Me.chklist)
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
        Me.Name = "frmupdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Files & Folders - Update"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtpath As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmblang As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdback As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdnext As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents chklist As System.Windows.Forms.CheckBox
    Friend WithEvents chkusers As System.Windows.Forms.CheckBox
    Friend WithEvents Progress As System.Windows.Forms.ProgressBar
    Friend WithEvents chkpsexec As System.Windows.Forms.CheckBox
    Friend WithEvents chkBIG As System.Windows.Forms.CheckBox
End Class

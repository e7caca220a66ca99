<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLanguage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLanguage))
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdnext = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmblang = New System.Windows.Forms.ComboBox
        Me.txtwelcome = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtcdkey = New System.Windows.Forms.TextBox
        Me.cmdhelp = New System.Windows.Forms.Button
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdclose
        '
        Me.cmdclose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdclose.Location = New System.Drawing.Point(407, 348)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 0
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmdnext
        '
        Me.cmdnext.Enabled = False
        Me.cmdnext.Location = New System.Drawing.Point(326, 348)
        Me.cmdnext.Name = "cmdnext"
        Me.cmdnext.Size = New System.Drawing.Size(75, 23)
        Me.cmdnext.TabIndex = 1
        Me.cmdnext.Text = "Next ->"
        Me.cmdnext.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 58)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Select a language:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(210, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Welcome in Files && Folders Access Installer"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(450, 9)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'cmblang
        '
        Me.cmblang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmblang.FormattingEnabled = True
        Me.cmblang.Location = New System.Drawing.Point(111, 55)
        Me.cmblang.Name = "cmblang"
        Me.cmblang.Size = New System.Drawing.Size(138, 21)
        Me.cmblang.TabIndex = 5
        '
        'txtwelcome
        '
        Me.txtwelcome.BackColor = System.Drawing.SystemColors.Control
        Me.txtwelcome.Location = New System.Drawing.Point(12, 82)
        Me.txtwelcome.MaxLength = 0
        Me.txtwelcome.Multiline = True
        Me.txtwelcome.Name = "txtwelcome"
        Me.txtwelcome.ReadOnly = True
        Me.txtwelcome.Size = New System.Drawing.Size(470, 221)
        Me.txtwelcome.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 312)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "CD Key:"
        '
        'txtcdkey
        '
        Me.txtcdkey.Location = New System.Drawing.Point(64, 309)
        Me.txtcdkey.Name = "txtcdkey"
        Me.txtcdkey.Size = New System.Drawing.Size(195, 20)
        Me.txtcdkey.TabIndex = 8
        '
        'cmdhelp
        '
        Me.cmdhelp.Location = New System.Drawing.Point(245, 348)
        Me.cmdhelp.Name = "cmdhelp"
        Me.cmdhelp.Size = New System.Drawing.Size(75, 23)
        Me.cmdhelp.TabIndex = 9
        Me.cmdhelp.Text = "Help"
        Me.cmdhelp.UseVisualStyleBackColor = True
        '
        'frmLanguage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdclose
        Me.ClientSize = New System.Drawing.Size(494, 381)
        Me.Controls.Add(Me.cmdhelp)
        Me.Controls.Add(Me.txtcdkey)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtwelcome)
        Me.Controls.Add(Me.cmblang)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdnext)
        Me.Controls.Add(Me.cmdclose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmLanguage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Welcome in Files & Folders Access"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdnext As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmblang As System.Windows.Forms.ComboBox
    Friend WithEvents txtwelcome As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtcdkey As System.Windows.Forms.TextBox
    Friend WithEvents cmdhelp As System.Windows.Forms.Button
End Class

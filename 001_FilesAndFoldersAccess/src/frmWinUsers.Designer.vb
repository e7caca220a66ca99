<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmwinusers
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmwinusers))
        Me.Label1 = New System.Windows.Forms.Label
        Me.lstusers = New System.Windows.Forms.ListView
        Me.cmdchange = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.cmdload = New System.Windows.Forms.Button
        Me.cmdexport = New System.Windows.Forms.Button
        Me.cmdmanageSid = New System.Windows.Forms.Button
        Me.Open = New System.Windows.Forms.OpenFileDialog
        Me.Save = New System.Windows.Forms.SaveFileDialog
        Me.cmdupdate = New System.Windows.Forms.Button
        Me.cmdreset = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Windows Users:"
        '
        'lstusers
        '
        Me.lstusers.BackColor = System.Drawing.SystemColors.Window
        Me.lstusers.Location = New System.Drawing.Point(12, 25)
        Me.lstusers.MultiSelect = False
        Me.lstusers.Name = "lstusers"
        Me.lstusers.Size = New System.Drawing.Size(321, 190)
        Me.lstusers.TabIndex = 1
        Me.lstusers.UseCompatibleStateImageBehavior = False
        Me.lstusers.View = System.Windows.Forms.View.List
        '
        'cmdchange
        '
        Me.cmdchange.Location = New System.Drawing.Point(12, 250)
        Me.cmdchange.Name = "cmdchange"
        Me.cmdchange.Size = New System.Drawing.Size(75, 23)
        Me.cmdchange.TabIndex = 2
        Me.cmdchange.Text = "Change"
        Me.cmdchange.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Location = New System.Drawing.Point(258, 250)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(75, 23)
        Me.cmdclose.TabIndex = 3
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'cmdload
        '
        Me.cmdload.Location = New System.Drawing.Point(51, 221)
        Me.cmdload.Name = "cmdload"
        Me.cmdload.Size = New System.Drawing.Size(75, 23)
        Me.cmdload.TabIndex = 4
        Me.cmdload.Text = "Load Sid"
        Me.cmdload.UseVisualStyleBackColor = True
        '
        'cmdexport
        '
        Me.cmdexport.Location = New System.Drawing.Point(132, 221)
        Me.cmdexport.Name = "cmdexport"
        Me.cmdexport.Size = New System.Drawing.Size(75, 23)
        Me.cmdexport.TabIndex = 5
        Me.cmdexport.Text = "Export Sid"
        Me.cmdexport.UseVisualStyleBackColor = True
        '
        'cmdmanageSid
        '
        Me.cmdmanageSid.Location = New System.Drawing.Point(213, 221)
        Me.cmdmanageSid.Name = "cmdmanageSid"
        Me.cmdmanageSid.Size = New System.Drawing.Size(75, 23)
        Me.cmdmanageSid.TabIndex = 6
        Me.cmdmanageSid.Text = "Sid Manager"
        Me.cmdmanageSid.UseVisualStyleBackColor = True
        '
        'Open
        '
        Me.Open.FileName = "OpenFileDialog1"
        Me.Open.Filter = "FFA Exported Sid data (*.sid)|*.sid"
        '
        'Save
        '
        Me.Save.Filter = "FFA Exported Sid data (*.sid)|*.sid"
        '
        'cmdupdate
        '
        Me.cmdupdate.Location = New System.Drawing.Point(174, 250)
        Me.cmdupdate.Name = "cmdupdate"
        Me.cmdupdate.Size = New System.Drawing.Size(75, 23)
        Me.cmdupdate.TabIndex = 7
        Me.cmdupdate.Text = "Update"
        Me.cmdupdate.UseVisualStyleBackColor = True
        '
        'cmdreset
        '
        Me.cmdreset.Location = New System.Drawing.Point(93, 250)
        Me.cmdreset.Name = "cmdreset"
        Me.cmdreset.Size = New System.Drawing.Size(75, 23)
        Me.cmdreset.TabIndex = 8
        Me.cmdreset.Text = "Reset"
        Me.cmdreset.UseVisualStyleBackColor = True
        '
        'frmwinusers
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(345, 282)
        Me.Controls.Add(Me.cmdreset)
        Me.Controls.Add(Me.cmdupdate)
        Me.Controls.Add(Me.cmdmanageSid)
        Me.Controls.Add(Me.cmdexport)
        Me.Controls.Add(Me.cmdload)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdchange)
        Me.Controls.Add(Me.lstusers)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmwinusers"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Windows Users"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstusers As System.Windows.Forms.ListView
    Friend WithEvents cmdchange As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents cmdload As System.Windows.Forms.Button
    Friend WithEvents cmdexport As System.Windows.Forms.Button
    Friend WithEvents cmdmanageSid As System.Windows.Forms.Button
    Friend WithEvents Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents cmdupdate As System.Windows.Forms.Button
    Friend WithEvents cmdreset As System.Windows.Forms.Button
End Class

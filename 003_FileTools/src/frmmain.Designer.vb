<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmmain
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
        Me.components = New System.ComponentModel.Container
        Me.txtpath = New System.Windows.Forms.TextBox
        Me.cmdbrowse = New System.Windows.Forms.Button
        Me.cmdinfo = New System.Windows.Forms.Button
        Me.cmddetails = New System.Windows.Forms.Button
        Me.cmdcheck = New System.Windows.Forms.Button
        Me.cmdfull = New System.Windows.Forms.Button
        Me.cmdcreatebackup = New System.Windows.Forms.Button
        Me.cmdunpackbackup = New System.Windows.Forms.Button
        Me.cmdupdate = New System.Windows.Forms.Button
        Me.cmdnote = New System.Windows.Forms.Button
        Me.cmdclear = New System.Windows.Forms.Button
        Me.lstnotes = New System.Windows.Forms.ListView
        Me.lblwidth = New System.Windows.Forms.Label
        Me.Open = New System.Windows.Forms.OpenFileDialog
        Me.Save = New System.Windows.Forms.SaveFileDialog
        Me.mnuupdate = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ItemsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulist1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulist1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulist1_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulist2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.UsersListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuusers1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuusers1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuusers1_2 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuusers2_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.LibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulib1_0 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnulib1_1 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuupdate.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtpath
        '
        Me.txtpath.Location = New System.Drawing.Point(12, 12)
        Me.txtpath.Name = "txtpath"
        Me.txtpath.Size = New System.Drawing.Size(671, 20)
        Me.txtpath.TabIndex = 0
        '
        'cmdbrowse
        '
        Me.cmdbrowse.Location = New System.Drawing.Point(689, 10)
        Me.cmdbrowse.Name = "cmdbrowse"
        Me.cmdbrowse.Size = New System.Drawing.Size(91, 23)
        Me.cmdbrowse.TabIndex = 1
        Me.cmdbrowse.Text = "Browse"
        Me.cmdbrowse.UseVisualStyleBackColor = True
        '
        'cmdinfo
        '
        Me.cmdinfo.Location = New System.Drawing.Point(12, 48)
        Me.cmdinfo.Name = "cmdinfo"
        Me.cmdinfo.Size = New System.Drawing.Size(150, 23)
        Me.cmdinfo.TabIndex = 2
        Me.cmdinfo.Text = "Information"
        Me.cmdinfo.UseVisualStyleBackColor = True
        '
        'cmddetails
        '
        Me.cmddetails.Enabled = False
        Me.cmddetails.Location = New System.Drawing.Point(12, 77)
        Me.cmddetails.Name = "cmddetails"
        Me.cmddetails.Size = New System.Drawing.Size(150, 23)
        Me.cmddetails.TabIndex = 3
        Me.cmddetails.Text = "Details"
        Me.cmddetails.UseVisualStyleBackColor = True
        '
        'cmdcheck
        '
        Me.cmdcheck.Location = New System.Drawing.Point(12, 106)
        Me.cmdcheck.Name = "cmdcheck"
        Me.cmdcheck.Size = New System.Drawing.Size(150, 23)
        Me.cmdcheck.TabIndex = 4
        Me.cmdcheck.Text = "Check"
        Me.cmdcheck.UseVisualStyleBackColor = True
        '
        'cmdfull
        '
        Me.cmdfull.Location = New System.Drawing.Point(12, 135)
        Me.cmdfull.Name = "cmdfull"
        Me.cmdfull.Size = New System.Drawing.Size(150, 23)
        Me.cmdfull.TabIndex = 5
        Me.cmdfull.Text = "Full test"
        Me.cmdfull.UseVisualStyleBackColor = True
        '
        'cmdcreatebackup
        '
        Me.cmdcreatebackup.Location = New System.Drawing.Point(630, 48)
        Me.cmdcreatebackup.Name = "cmdcreatebackup"
        Me.cmdcreatebackup.Size = New System.Drawing.Size(150, 23)
        Me.cmdcreatebackup.TabIndex = 6
        Me.cmdcreatebackup.Text = "Create a backup file"
        Me.cmdcreatebackup.UseVisualStyleBackColor = True
        '
        'cmdunpackbackup
        '
        Me.cmdunpackbackup.Enabled = False
        Me.cmdunpackbackup.Location = New System.Drawing.Point(630, 77)
        Me.cmdunpackbackup.Name = "cmdunpackbackup"
        Me.cmdunpackbackup.Size = New System.Drawing.Size(150, 23)
        Me.cmdunpackbackup.TabIndex = 7
        Me.cmdunpackbackup.Text = "Unpack a backup file"
        Me.cmdunpackbackup.UseVisualStyleBackColor = True
        '
        'cmdupdate
        '
        Me.cmdupdate.Location = New System.Drawing.Point(630, 106)
        Me.cmdupdate.Name = "cmdupdate"
        Me.cmdupdate.Size = New System.Drawing.Size(150, 23)
        Me.cmdupdate.TabIndex = 8
        Me.cmdupdate.Text = "Convert"
        Me.cmdupdate.UseVisualStyleBackColor = True
        '
        'cmdnote
        '
        Me.cmdnote.Location = New System.Drawing.Point(12, 175)
        Me.cmdnote.Name = "cmdnote"
        Me.cmdnote.Size = New System.Drawing.Size(91, 23)
        Me.cmdnote.TabIndex = 9
        Me.cmdnote.Text = "Notes"
        Me.cmdnote.UseVisualStyleBackColor = True
        '
        'cmdclear
        '
        Me.cmdclear.Location = New System.Drawing.Point(109, 175)
        Me.cmdclear.Name = "cmdclear"
        Me.cmdclear.Size = New System.Drawing.Size(91, 23)
        Me.cmdclear.TabIndex = 10
        Me.cmdclear.Text = "Clear"
        Me.cmdclear.UseVisualStyleBackColor = True
        '
        'lstnotes
        '
        Me.lstnotes.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstnotes.BackColor = System.Drawing.Color.Black
        Me.lstnotes.Columns.Add("Event", 760)
        Me.lstnotes.FullRowSelect = True
        Me.lstnotes.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lstnotes.Location = New System.Drawing.Point(12, 204)
        Me.lstnotes.Name = "lstnotes"
        Me.lstnotes.Size = New System.Drawing.Size(768, 350)
        Me.lstnotes.TabIndex = 11
        Me.lstnotes.UseCompatibleStateImageBehavior = False
        Me.lstnotes.View = System.Windows.Forms.View.Details
        '
        'lblwidth
        '
        Me.lblwidth.AutoSize = True
        Me.lblwidth.Location = New System.Drawing.Point(12, 204)
        Me.lblwidth.Name = "lblwidth"
        Me.lblwidth.Size = New System.Drawing.Size(0, 13)
        Me.lblwidth.TabIndex = 12
        Me.lblwidth.Visible = False
        '
        'mnuupdate
        '
        Me.mnuupdate.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemsListToolStripMenuItem, Me.UsersListToolStripMenuItem, Me.LibraryToolStripMenuItem})
        Me.mnuupdate.Name = "mnuupdate"
        Me.mnuupdate.Size = New System.Drawing.Size(130, 70)
        '
        'ItemsListToolStripMenuItem
        '
        Me.ItemsListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnulist1_0, Me.mnulist1_1, Me.mnulist1_2, Me.mnulist2_0})
        Me.ItemsListToolStripMenuItem.Name = "ItemsListToolStripMenuItem"
        Me.ItemsListToolStripMenuItem.Text = "Items list"
        '
        'mnulist1_0
        '
        Me.mnulist1_0.Enabled = False
        Me.mnulist1_0.Name = "mnulist1_0"
        Me.mnulist1_0.Text = "Version 1.0"
        '
        'mnulist1_1
        '
        Me.mnulist1_1.Enabled = False
        Me.mnulist1_1.Name = "mnulist1_1"
        Me.mnulist1_1.Text = "Version 1.1"
        '
        'mnulist1_2
        '
        Me.mnulist1_2.Enabled = False
        Me.mnulist1_2.Name = "mnulist1_2"
        Me.mnulist1_2.Text = "Version 1.2"
        '
        'mnulist2_0
        '
        Me.mnulist2_0.Enabled = False
        Me.mnulist2_0.Name = "mnulist2_0"
        Me.mnulist2_0.Text = "Version 2.0"
        '
        'UsersListToolStripMenuItem
        '
        Me.UsersListToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuusers1_0, Me.mnuusers1_1, Me.mnuusers1_2, Me.mnuusers2_0})
        Me.UsersListToolStripMenuItem.Name = "UsersListToolStripMenuItem"
        Me.UsersListToolStripMenuItem.Text = "Users list"
        '
        'mnuusers1_0
        '
        Me.mnuusers1_0.Enabled = False
        Me.mnuusers1_0.Name = "mnuusers1_0"
        Me.mnuusers1_0.Text = "Version 1.0"
        '
        'mnuusers1_1
        '
        Me.mnuusers1_1.Enabled = False
        Me.mnuusers1_1.Name = "mnuusers1_1"
        Me.mnuusers1_1.Text = "Version 1.1"
        '
        'mnuusers1_2
        '
        Me.mnuusers1_2.Enabled = False
        Me.mnuusers1_2.Name = "mnuusers1_2"
        Me.mnuusers1_2.Text = "Version 1.2"
        '
        'mnuusers2_0
        '
        Me.mnuusers2_0.Enabled = False
        Me.mnuusers2_0.Name = "mnuusers2_0"
        Me.mnuusers2_0.Text = "Version 2.0"
        '
        'LibraryToolStripMenuItem
        '
        Me.LibraryToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnulib1_0, Me.mnulib1_1})
        Me.LibraryToolStripMenuItem.Name = "LibraryToolStripMenuItem"
        Me.LibraryToolStripMenuItem.Text = "Library"
        '
        'mnulib1_0
        '
        Me.mnulib1_0.Enabled = False
        Me.mnulib1_0.Name = "mnulib1_0"
        Me.mnulib1_0.Text = "Version 1.0"
        '
        'mnulib1_1
        '
        Me.mnulib1_1.Enabled = False
        Me.mnulib1_1.Name = "mnulib1_1"
        Me.mnulib1_1.Text = "Version 1.1"
        '
        'frmmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ForeColor = System.Drawing.Color.FromArgb(0, 255, 0)
        Me.ClientSize = New System.Drawing.Size(792, 566)
        Me.Controls.Add(Me.lblwidth)
        Me.Controls.Add(Me.lstnotes)
        Me.Controls.Add(Me.cmdclear)
        Me.Controls.Add(Me.cmdnote)
        Me.Controls.Add(Me.cmdupdate)
        Me.Controls.Add(Me.cmdunpackbackup)
        Me.Controls.Add(Me.cmdcreatebackup)
        Me.Controls.Add(Me.cmdfull)
        Me.Controls.Add(Me.cmdcheck)
        Me.Controls.Add(Me.cmddetails)
        Me.Controls.Add(Me.cmdinfo)
        Me.Controls.Add(Me.cmdbrowse)
        Me.Controls.Add(Me.txtpath)
        Me.Name = "frmmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FileTools"
        Me.mnuupdate.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdnote As System.Windows.Forms.Button
    Friend WithEvents cmdclear As System.Windows.Forms.Button
    Friend WithEvents lblwidth As System.Windows.Forms.Label
End Class

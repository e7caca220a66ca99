<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmsidmanager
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
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Library")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmsidmanager))
        Me.TreeLibrary = New System.Windows.Forms.TreeView()
        Me.lstusers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LibraryPropertyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLibraryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLibraryAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ApplyRuleForTheGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveRuleForTheGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CloseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PCsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.RemoveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddToTheListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Open = New System.Windows.Forms.OpenFileDialog()
        Me.Save = New System.Windows.Forms.SaveFileDialog()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblpcs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lblusers = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Progress = New System.Windows.Forms.ToolStripProgressBar()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TreeLibrary
        '
        Me.TreeLibrary.Location = New System.Drawing.Point(12, 27)
        Me.TreeLibrary.Name = "TreeLibrary"
        TreeNode1.Name = "Library"
        TreeNode1.Text = "Library"
        Me.TreeLibrary.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.TreeLibrary.ShowNodeToolTips = True
        Me.TreeLibrary.Size = New System.Drawing.Size(137, 322)
        Me.TreeLibrary.TabIndex = 0
        '
        'lstusers
        '
        Me.lstusers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lstusers.Location = New System.Drawing.Point(155, 27)
        Me.lstusers.MultiSelect = False
        Me.lstusers.Name = "lstusers"
        Me.lstusers.Size = New System.Drawing.Size(274, 322)
        Me.lstusers.TabIndex = 1
        Me.lstusers.UseCompatibleStateImageBehavior = False
        Me.lstusers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 89
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 181
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Group"
        Me.ColumnHeader3.Width = 136
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PCsToolStripMenuItem, Me.UsersToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(441, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.LibraryPropertyToolStripMenuItem, Me.ToolStripMenuItem2, Me.LoadLibraryToolStripMenuItem, Me.SaveLibraryToolStripMenuItem, Me.SaveLibraryAsToolStripMenuItem, Me.ToolStripMenuItem1, Me.ApplyRuleForTheGroupToolStripMenuItem, Me.RemoveRuleForTheGroupToolStripMenuItem, Me.ToolStripMenuItem3, Me.CloseToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.NewToolStripMenuItem.Text = "New library"
        '
        'LibraryPropertyToolStripMenuItem
        '
        Me.LibraryPropertyToolStripMenuItem.Name = "LibraryPropertyToolStripMenuItem"
        Me.LibraryPropertyToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LibraryPropertyToolStripMenuItem.Text = "Library properties"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(198, 6)
        '
        'LoadLibraryToolStripMenuItem
        '
        Me.LoadLibraryToolStripMenuItem.Name = "LoadLibraryToolStripMenuItem"
        Me.LoadLibraryToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.LoadLibraryToolStripMenuItem.Text = "Load library"
        '
        'SaveLibraryToolStripMenuItem
        '
        Me.SaveLibraryToolStripMenuItem.Name = "SaveLibraryToolStripMenuItem"
        Me.SaveLibraryToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SaveLibraryToolStripMenuItem.Text = "Save library"
        '
        'SaveLibraryAsToolStripMenuItem
        '
        Me.SaveLibraryAsToolStripMenuItem.Name = "SaveLibraryAsToolStripMenuItem"
        Me.SaveLibraryAsToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.SaveLibraryAsToolStripMenuItem.Text = "Save library as ..."
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(198, 6)
        '
        'ApplyRuleForTheGroupToolStripMenuItem
        '
        Me.ApplyRuleForTheGroupToolStripMenuItem.Name = "ApplyRuleForTheGroupToolStripMenuItem"
        Me.ApplyRuleForTheGroupToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.ApplyRuleForTheGroupToolStripMenuItem.Text = "Apply rule for the group"
        '
        'RemoveRuleForTheGroupToolStripMenuItem
        '
        Me.RemoveRuleForTheGroupToolStripMenuItem.Name = "RemoveRuleForTheGroupToolStripMenuItem"
        Me.RemoveRuleForTheGroupToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.RemoveRuleForTheGroupToolStripMenuItem.Text = "Romove rule for the group"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(198, 6)
        '
        'CloseToolStripMenuItem
        '
        Me.CloseToolStripMenuItem.Name = "CloseToolStripMenuItem"
        Me.CloseToolStripMenuItem.Size = New System.Drawing.Size(201, 22)
        Me.CloseToolStripMenuItem.Text = "Close"
        '
        'PCsToolStripMenuItem
        '
        Me.PCsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem, Me.EditToolStripMenuItem, Me.RemoveToolStripMenuItem})
        Me.PCsToolStripMenuItem.Name = "PCsToolStripMenuItem"
        Me.PCsToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.PCsToolStripMenuItem.Text = "PCs"
        '
        'AddToolStripMenuItem
        '
        Me.AddToolStripMenuItem.Name = "AddToolStripMenuItem"
        Me.AddToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.AddToolStripMenuItem.Text = "Add"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'UsersToolStripMenuItem
        '
        Me.UsersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddToolStripMenuItem1, Me.EditToolStripMenuItem1, Me.RemoveToolStripMenuItem1, Me.ToolStripMenuItem4, Me.AddToTheListToolStripMenuItem})
        Me.UsersToolStripMenuItem.Name = "UsersToolStripMenuItem"
        Me.UsersToolStripMenuItem.Size = New System.Drawing.Size(46, 20)
        Me.UsersToolStripMenuItem.Text = "Users"
        '
        'AddToolStripMenuItem1
        '
        Me.AddToolStripMenuItem1.Name = "AddToolStripMenuItem1"
        Me.AddToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.AddToolStripMenuItem1.Text = "Add"
        '
        'EditToolStripMenuItem1
        '
        Me.EditToolStripMenuItem1.Name = "EditToolStripMenuItem1"
        Me.EditToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.EditToolStripMenuItem1.Text = "Edit"
        '
        'RemoveToolStripMenuItem1
        '
        Me.RemoveToolStripMenuItem1.Name = "RemoveToolStripMenuItem1"
        Me.RemoveToolStripMenuItem1.Size = New System.Drawing.Size(141, 22)
        Me.RemoveToolStripMenuItem1.Text = "Remove"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(138, 6)
        '
        'AddToTheListToolStripMenuItem
        '
        Me.AddToTheListToolStripMenuItem.Name = "AddToTheListToolStripMenuItem"
        Me.AddToTheListToolStripMenuItem.Size = New System.Drawing.Size(141, 22)
        Me.AddToTheListToolStripMenuItem.Text = "Add to the list"
        '
        'Open
        '
        Me.Open.FileName = "OpenFileDialog1"
        Me.Open.Filter = "Files & Folders Access Sid Library (*.SLib)|*.SLib"
        Me.Open.FilterIndex = 0
        '
        'Save
        '
        Me.Save.Filter = "Files & Folders Access Sid Library (*.SLib)|*.SLib"
        Me.Save.FilterIndex = 0
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblpcs, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel2, Me.lblusers, Me.Progress})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 359)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(441, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(29, 17)
        Me.ToolStripStatusLabel1.Text = "PCs:"
        '
        'lblpcs
        '
        Me.lblpcs.Name = "lblpcs"
        Me.lblpcs.Size = New System.Drawing.Size(13, 17)
        Me.lblpcs.Text = "0"
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(11, 17)
        Me.ToolStripStatusLabel3.Text = "|"
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(38, 17)
        Me.ToolStripStatusLabel2.Text = "Users:"
        '
        'lblusers
        '
        Me.lblusers.Name = "lblusers"
        Me.lblusers.Size = New System.Drawing.Size(13, 17)
        Me.lblusers.Text = "0"
        '
        'Progress
        '
        Me.Progress.Name = "Progress"
        Me.Progress.Size = New System.Drawing.Size(200, 16)
        Me.Progress.Step = 1
        Me.Progress.Visible = False
        '
        'frmsidmanager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(441, 381)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.lstusers)
        Me.Controls.Add(Me.TreeLibrary)
        Me.Controls.Add(Me.MenuStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "frmsidmanager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sid Manager"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TreeLibrary As System.Windows.Forms.TreeView
    Friend WithEvents lstusers As System.Windows.Forms.ListView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents LoadLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveLibraryAsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PCsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Open As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Save As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents NewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents LibraryPropertyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ApplyRuleForTheGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveRuleForTheGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AddToTheListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblpcs As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblusers As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Progress As System.Windows.Forms.ToolStripProgressBar
End Class

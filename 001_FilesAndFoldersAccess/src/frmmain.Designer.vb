Partial Class frmmain
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmmain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReloadListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddATempListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveATempListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ViewLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.PrintListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeWithoutAddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.FolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddFolderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ChangeAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintACLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenItemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenItemPathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChangePathToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UsersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SeeWindowsUserToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LogInToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogOutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ManageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.AuthenticateAsSystemToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AuthenticateAsSytemLastHopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LogInInformationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AccessesTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.AboutFilesFoldersAccessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.VisitTheHomePageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dlgfolder = New System.Windows.Forms.FolderBrowserDialog()
        Me.dlgfile = New System.Windows.Forms.OpenFileDialog()
        Me.PageSetup = New System.Windows.Forms.PageSetupDialog()
        Me.PrintDialog = New System.Windows.Forms.PrintDialog()
        Me.Document = New System.Drawing.Printing.PrintDocument()
        Me.lblstring = New System.Windows.Forms.Label()
        Me.ACLList = New System.Drawing.Printing.PrintDocument()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.lstlist = New System.Windows.Forms.ListView()
        Me.Save = New System.Windows.Forms.SaveFileDialog()
        Me.Open = New System.Windows.Forms.OpenFileDialog()
        Me.VisitTheOfficialForumToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.UsersToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(6, 1, 0, 1)
        Me.MenuStrip1.Size = New System.Drawing.Size(390, 24)
        Me.MenuStrip1.TabIndex = 0
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReloadListToolStripMenuItem, Me.ToolStripMenuItem14, Me.AddATempListToolStripMenuItem, Me.SaveATempListToolStripMenuItem, Me.ToolStripMenuItem13, Me.ExportListToolStripMenuItem, Me.ImportListToolStripMenuItem, Me.ToolStripMenuItem12, Me.ViewLogToolStripMenuItem, Me.SaveLogToolStripMenuItem, Me.ToolStripMenuItem8, Me.PrintListToolStripMenuItem, Me.PrintSettingsToolStripMenuItem, Me.ToolStripMenuItem7, Me.ChangeWithoutAddToolStripMenuItem, Me.ToolStripMenuItem1, Me.SettingsToolStripMenuItem, Me.ToolStripMenuItem10, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(35, 22)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ReloadListToolStripMenuItem
        '
        Me.ReloadListToolStripMenuItem.Name = "ReloadListToolStripMenuItem"
        Me.ReloadListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ReloadListToolStripMenuItem.Text = "Reload list"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(168, 6)
        '
        'AddATempListToolStripMenuItem
        '
        Me.AddATempListToolStripMenuItem.Name = "AddATempListToolStripMenuItem"
        Me.AddATempListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.AddATempListToolStripMenuItem.Text = "Add a temp list"
        '
        'SaveATempListToolStripMenuItem
        '
        Me.SaveATempListToolStripMenuItem.Name = "SaveATempListToolStripMenuItem"
        Me.SaveATempListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SaveATempListToolStripMenuItem.Text = "Save a temp list"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(168, 6)
        '
        'ExportListToolStripMenuItem
        '
        Me.ExportListToolStripMenuItem.Name = "ExportListToolStripMenuItem"
        Me.ExportListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ExportListToolStripMenuItem.Text = "Export list"
        '
        'ImportListToolStripMenuItem
        '
        Me.ImportListToolStripMenuItem.Name = "ImportListToolStripMenuItem"
        Me.ImportListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ImportListToolStripMenuItem.Text = "Import list"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(168, 6)
        '
        'ViewLogToolStripMenuItem
        '
        Me.ViewLogToolStripMenuItem.Name = "ViewLogToolStripMenuItem"
        Me.ViewLogToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ViewLogToolStripMenuItem.Text = "View Log"
        '
        'SaveLogToolStripMenuItem
        '
        Me.SaveLogToolStripMenuItem.CheckOnClick = True
        Me.SaveLogToolStripMenuItem.Name = "SaveLogToolStripMenuItem"
        Me.SaveLogToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SaveLogToolStripMenuItem.Text = "Save Log"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(168, 6)
        '
        'PrintListToolStripMenuItem
        '
        Me.PrintListToolStripMenuItem.Name = "PrintListToolStripMenuItem"
        Me.PrintListToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PrintListToolStripMenuItem.Text = "Print list"
        '
        'PrintSettingsToolStripMenuItem
        '
        Me.PrintSettingsToolStripMenuItem.Name = "PrintSettingsToolStripMenuItem"
        Me.PrintSettingsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.PrintSettingsToolStripMenuItem.Text = "Print settings"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(168, 6)
        '
        'ChangeWithoutAddToolStripMenuItem
        '
        Me.ChangeWithoutAddToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem1, Me.FolderToolStripMenuItem})
        Me.ChangeWithoutAddToolStripMenuItem.Name = "ChangeWithoutAddToolStripMenuItem"
        Me.ChangeWithoutAddToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ChangeWithoutAddToolStripMenuItem.Text = "Change without add"
        '
        'FileToolStripMenuItem1
        '
        Me.FileToolStripMenuItem1.Name = "FileToolStripMenuItem1"
        Me.FileToolStripMenuItem1.Size = New System.Drawing.Size(104, 22)
        Me.FileToolStripMenuItem1.Text = "File"
        '
        'FolderToolStripMenuItem
        '
        Me.FolderToolStripMenuItem.Name = "FolderToolStripMenuItem"
        Me.FolderToolStripMenuItem.Size = New System.Drawing.Size(104, 22)
        Me.FolderToolStripMenuItem.Text = "Folder"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(168, 6)
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(168, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFileToolStripMenuItem, Me.AddFolderToolStripMenuItem, Me.ToolStripMenuItem3, Me.RemoveToolStripMenuItem, Me.ToolStripMenuItem4, Me.ChangeAccessToolStripMenuItem, Me.PrintACLToolStripMenuItem, Me.ToolStripMenuItem11, Me.OpenItemToolStripMenuItem, Me.OpenItemPathToolStripMenuItem, Me.ChangePathToolStripMenuItem})
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(37, 22)
        Me.EditToolStripMenuItem.Text = "Edit"
        '
        'AddFileToolStripMenuItem
        '
        Me.AddFileToolStripMenuItem.Name = "AddFileToolStripMenuItem"
        Me.AddFileToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddFileToolStripMenuItem.Text = "Add file"
        '
        'AddFolderToolStripMenuItem
        '
        Me.AddFolderToolStripMenuItem.Name = "AddFolderToolStripMenuItem"
        Me.AddFolderToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.AddFolderToolStripMenuItem.Text = "Add folder"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(145, 6)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.RemoveToolStripMenuItem.Text = "Remove"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(145, 6)
        '
        'ChangeAccessToolStripMenuItem
        '
        Me.ChangeAccessToolStripMenuItem.Name = "ChangeAccessToolStripMenuItem"
        Me.ChangeAccessToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ChangeAccessToolStripMenuItem.Text = "Change access"
        '
        'PrintACLToolStripMenuItem
        '
        Me.PrintACLToolStripMenuItem.Name = "PrintACLToolStripMenuItem"
        Me.PrintACLToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.PrintACLToolStripMenuItem.Text = "Print ACL"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(145, 6)
        '
        'OpenItemToolStripMenuItem
        '
        Me.OpenItemToolStripMenuItem.Name = "OpenItemToolStripMenuItem"
        Me.OpenItemToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.OpenItemToolStripMenuItem.Text = "Open item"
        '
        'OpenItemPathToolStripMenuItem
        '
        Me.OpenItemPathToolStripMenuItem.Name = "OpenItemPathToolStripMenuItem"
        Me.OpenItemPathToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.OpenItemPathToolStripMenuItem.Text = "Open item path"
        '
        'ChangePathToolStripMenuItem
        '
        Me.ChangePathToolStripMenuItem.Name = "ChangePathToolStripMenuItem"
        Me.ChangePathToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.ChangePathToolStripMenuItem.Text = "Change path"
        '
        'UsersToolStripMenuItem
        '
        Me.UsersToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SeeWindowsUserToolStripMenuItem, Me.ToolStripMenuItem5, Me.LogInToolStripMenuItem, Me.LogOutToolStripMenuItem, Me.ToolStripMenuItem6, Me.ManageToolStripMenuItem, Me.ToolStripMenuItem9, Me.AuthenticateAsSystemToolStripMenuItem, Me.AuthenticateAsSytemLastHopeToolStripMenuItem})
        Me.UsersToolStripMenuItem.Name = "UsersToolStripMenuItem"
        Me.UsersToolStripMenuItem.Size = New System.Drawing.Size(46, 22)
        Me.UsersToolStripMenuItem.Text = "Users"
        '
        'SeeWindowsUserToolStripMenuItem
        '
        Me.SeeWindowsUserToolStripMenuItem.Name = "SeeWindowsUserToolStripMenuItem"
        Me.SeeWindowsUserToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.SeeWindowsUserToolStripMenuItem.Text = "See Windows User"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(235, 6)
        '
        'LogInToolStripMenuItem
        '
        Me.LogInToolStripMenuItem.Name = "LogInToolStripMenuItem"
        Me.LogInToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.LogInToolStripMenuItem.Text = "Log-In"
        '
        'LogOutToolStripMenuItem
        '
        Me.LogOutToolStripMenuItem.Name = "LogOutToolStripMenuItem"
        Me.LogOutToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.LogOutToolStripMenuItem.Text = "Log-Out"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(235, 6)
        '
        'ManageToolStripMenuItem
        '
        Me.ManageToolStripMenuItem.Name = "ManageToolStripMenuItem"
        Me.ManageToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.ManageToolStripMenuItem.Text = "Manage"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(235, 6)
        '
        'AuthenticateAsSystemToolStripMenuItem
        '
        Me.AuthenticateAsSystemToolStripMenuItem.Name = "AuthenticateAsSystemToolStripMenuItem"
        Me.AuthenticateAsSystemToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.AuthenticateAsSystemToolStripMenuItem.Text = "Authenticate as system"
        '
        'AuthenticateAsSytemLastHopeToolStripMenuItem
        '
        Me.AuthenticateAsSytemLastHopeToolStripMenuItem.Name = "AuthenticateAsSytemLastHopeToolStripMenuItem"
        Me.AuthenticateAsSytemLastHopeToolStripMenuItem.Size = New System.Drawing.Size(238, 22)
        Me.AuthenticateAsSytemLastHopeToolStripMenuItem.Text = "Authenticate as sytem(Last Hope)"
        Me.AuthenticateAsSytemLastHopeToolStripMenuItem.Visible = False
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HelpToolStripMenuItem1, Me.LogInInformationToolStripMenuItem, Me.AccessesTypeToolStripMenuItem, Me.ToolStripMenuItem2, Me.AboutFilesFoldersAccessToolStripMenuItem, Me.ToolStripMenuItem15, Me.VisitTheHomePageToolStripMenuItem, Me.VisitTheOfficialForumToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(40, 22)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(205, 22)
        Me.HelpToolStripMenuItem1.Text = "Help"
        '
        'LogInInformationToolStripMenuItem
        '
        Me.LogInInformationToolStripMenuItem.Name = "LogInInformationToolStripMenuItem"
        Me.LogInInformationToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.LogInInformationToolStripMenuItem.Text = "LogIn information"
        '
        'AccessesTypeToolStripMenuItem
        '
        Me.AccessesTypeToolStripMenuItem.Name = "AccessesTypeToolStripMenuItem"
        Me.AccessesTypeToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AccessesTypeToolStripMenuItem.Text = "Access Types"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(202, 6)
        '
        'AboutFilesFoldersAccessToolStripMenuItem
        '
        Me.AboutFilesFoldersAccessToolStripMenuItem.Name = "AboutFilesFoldersAccessToolStripMenuItem"
        Me.AboutFilesFoldersAccessToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.AboutFilesFoldersAccessToolStripMenuItem.Text = "About Files&&Folders Access"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(202, 6)
        '
        'VisitTheHomePageToolStripMenuItem
        '
        Me.VisitTheHomePageToolStripMenuItem.Name = "VisitTheHomePageToolStripMenuItem"
        Me.VisitTheHomePageToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.VisitTheHomePageToolStripMenuItem.Text = "Visit the Home Page"
        '
        'dlgfile
        '
        Me.dlgfile.FileName = "OpenFileDialog1"
        '
        'PrintDialog
        '
        Me.PrintDialog.AllowPrintToFile = False
        Me.PrintDialog.Document = Me.Document
        Me.PrintDialog.UseEXDialog = True
        '
        'Document
        '
        Me.Document.DocumentName = "Files&Folders Access"
        Me.Document.OriginAtMargins = True
        '
        'lblstring
        '
        Me.lblstring.AutoSize = True
        Me.lblstring.Location = New System.Drawing.Point(56, 106)
        Me.lblstring.Name = "lblstring"
        Me.lblstring.Size = New System.Drawing.Size(13, 13)
        Me.lblstring.TabIndex = 3
        Me.lblstring.Text = "  "
        Me.lblstring.Visible = False
        '
        'ACLList
        '
        Me.ACLList.DocumentName = "Files&Folders Access - ACL List"
        Me.ACLList.OriginAtMargins = True
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 98
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Path"
        Me.ColumnHeader2.Width = 201
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Type"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ACL Elements"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Adder"
        Me.ColumnHeader5.Width = 100
        '
        'lstlist
        '
        Me.lstlist.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.lstlist.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lstlist.Location = New System.Drawing.Point(12, 27)
        Me.lstlist.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.lstlist.MultiSelect = False
        Me.lstlist.Name = "lstlist"
        Me.lstlist.Size = New System.Drawing.Size(366, 276)
        Me.lstlist.TabIndex = 2
        Me.lstlist.UseCompatibleStateImageBehavior = False
        Me.lstlist.View = System.Windows.Forms.View.Details
        '
        'Open
        '
        Me.Open.FileName = "OpenFileDialog1"
        '
        'VisitTheOfficialForumToolStripMenuItem
        '
        Me.VisitTheOfficialForumToolStripMenuItem.Name = "VisitTheOfficialForumToolStripMenuItem"
        Me.VisitTheOfficialForumToolStripMenuItem.Size = New System.Drawing.Size(205, 22)
        Me.VisitTheOfficialForumToolStripMenuItem.Text = "Visit the Official Forum"
        '
        'frmmain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 315)
        Me.Controls.Add(Me.lblstring)
        Me.Controls.Add(Me.lstlist)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(2, 3, 2, 3)
        Me.Name = "frmmain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Files&Folders Access"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AddFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

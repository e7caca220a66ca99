<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmusersmanager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmusersmanager))
        Me.lstusers = New System.Windows.Forms.ListBox
        Me.cmdnew = New System.Windows.Forms.Button
        Me.cmdedit = New System.Windows.Forms.Button
        Me.cmddelete = New System.Windows.Forms.Button
        Me.cmdapply = New System.Windows.Forms.Button
        Me.cmdcancel = New System.Windows.Forms.Button
        Me.cmdclose = New System.Windows.Forms.Button
        Me.txtname = New System.Windows.Forms.TextBox
        Me.lblname = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtpwd = New System.Windows.Forms.TextBox
        Me.chkloadlist = New System.Windows.Forms.CheckBox
        Me.chksavelist = New System.Windows.Forms.CheckBox
        Me.chkadditems = New System.Windows.Forms.CheckBox
        Me.chkremoveitems = New System.Windows.Forms.CheckBox
        Me.chkseeACL = New System.Windows.Forms.CheckBox
        Me.chkeditACL = New System.Windows.Forms.CheckBox
        Me.chkautologin = New System.Windows.Forms.CheckBox
        Me.chkLoadUsers = New System.Windows.Forms.CheckBox
        Me.chksaveusers = New System.Windows.Forms.CheckBox
        Me.lstdetails = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.chkchangeother = New System.Windows.Forms.CheckBox
        Me.cmdhelp = New System.Windows.Forms.Button
        Me.chkras = New System.Windows.Forms.CheckBox
        Me.chkseewinusers = New System.Windows.Forms.CheckBox
        Me.chkchangewinuser = New System.Windows.Forms.CheckBox
        Me.chksidmanager = New System.Windows.Forms.CheckBox
        Me.chkprintlist = New System.Windows.Forms.CheckBox
        Me.chkprintacl = New System.Windows.Forms.CheckBox
        Me.chksettings = New System.Windows.Forms.CheckBox
        Me.lbllevels = New System.Windows.Forms.Label
        Me.txtlevel = New System.Windows.Forms.NumericUpDown
        CType(Me.txtlevel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lstusers
        '
        Me.lstusers.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lstusers.FormattingEnabled = True
        Me.lstusers.Location = New System.Drawing.Point(12, 12)
        Me.lstusers.Name = "lstusers"
        Me.lstusers.Size = New System.Drawing.Size(134, 264)
        Me.lstusers.TabIndex = 0
        '
        'cmdnew
        '
        Me.cmdnew.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdnew.Location = New System.Drawing.Point(12, 295)
        Me.cmdnew.Name = "cmdnew"
        Me.cmdnew.Size = New System.Drawing.Size(39, 23)
        Me.cmdnew.TabIndex = 1
        Me.cmdnew.Text = "New"
        Me.cmdnew.UseVisualStyleBackColor = True
        '
        'cmdedit
        '
        Me.cmdedit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdedit.Location = New System.Drawing.Point(57, 295)
        Me.cmdedit.Name = "cmdedit"
        Me.cmdedit.Size = New System.Drawing.Size(35, 23)
        Me.cmdedit.TabIndex = 2
        Me.cmdedit.Text = "Edit"
        Me.cmdedit.UseVisualStyleBackColor = True
        '
        'cmddelete
        '
        Me.cmddelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmddelete.Location = New System.Drawing.Point(98, 295)
        Me.cmddelete.Name = "cmddelete"
        Me.cmddelete.Size = New System.Drawing.Size(48, 23)
        Me.cmddelete.TabIndex = 3
        Me.cmddelete.Text = "Delete"
        Me.cmddelete.UseVisualStyleBackColor = True
        '
        'cmdapply
        '
        Me.cmdapply.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdapply.Location = New System.Drawing.Point(29, 324)
        Me.cmdapply.Name = "cmdapply"
        Me.cmdapply.Size = New System.Drawing.Size(43, 23)
        Me.cmdapply.TabIndex = 4
        Me.cmdapply.Text = "Apply"
        Me.cmdapply.UseVisualStyleBackColor = True
        '
        'cmdcancel
        '
        Me.cmdcancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdcancel.Location = New System.Drawing.Point(78, 324)
        Me.cmdcancel.Name = "cmdcancel"
        Me.cmdcancel.Size = New System.Drawing.Size(52, 23)
        Me.cmdcancel.TabIndex = 5
        Me.cmdcancel.Text = "Cancel"
        Me.cmdcancel.UseVisualStyleBackColor = True
        '
        'cmdclose
        '
        Me.cmdclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdclose.Location = New System.Drawing.Point(55, 353)
        Me.cmdclose.Name = "cmdclose"
        Me.cmdclose.Size = New System.Drawing.Size(45, 23)
        Me.cmdclose.TabIndex = 6
        Me.cmdclose.Text = "Close"
        Me.cmdclose.UseVisualStyleBackColor = True
        '
        'txtname
        '
        Me.txtname.Location = New System.Drawing.Point(206, 9)
        Me.txtname.Name = "txtname"
        Me.txtname.Size = New System.Drawing.Size(106, 20)
        Me.txtname.TabIndex = 7
        '
        'lblname
        '
        Me.lblname.AutoSize = True
        Me.lblname.Location = New System.Drawing.Point(161, 12)
        Me.lblname.Name = "lblname"
        Me.lblname.Size = New System.Drawing.Size(35, 13)
        Me.lblname.TabIndex = 8
        Me.lblname.Text = "Name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(161, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Password"
        '
        'txtpwd
        '
        Me.txtpwd.Location = New System.Drawing.Point(220, 35)
        Me.txtpwd.Name = "txtpwd"
        Me.txtpwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpwd.Size = New System.Drawing.Size(92, 20)
        Me.txtpwd.TabIndex = 10
        '
        'chkloadlist
        '
        Me.chkloadlist.AutoSize = True
        Me.chkloadlist.Enabled = False
        Me.chkloadlist.Location = New System.Drawing.Point(164, 61)
        Me.chkloadlist.Name = "chkloadlist"
        Me.chkloadlist.Size = New System.Drawing.Size(69, 17)
        Me.chkloadlist.TabIndex = 11
        Me.chkloadlist.Text = "Load List"
        Me.chkloadlist.UseVisualStyleBackColor = True
        '
        'chksavelist
        '
        Me.chksavelist.AutoSize = True
        Me.chksavelist.Enabled = False
        Me.chksavelist.Location = New System.Drawing.Point(164, 84)
        Me.chksavelist.Name = "chksavelist"
        Me.chksavelist.Size = New System.Drawing.Size(70, 17)
        Me.chksavelist.TabIndex = 12
        Me.chksavelist.Text = "Save List"
        Me.chksavelist.UseVisualStyleBackColor = True
        '
        'chkadditems
        '
        Me.chkadditems.AutoSize = True
        Me.chkadditems.Enabled = False
        Me.chkadditems.Location = New System.Drawing.Point(164, 107)
        Me.chkadditems.Name = "chkadditems"
        Me.chkadditems.Size = New System.Drawing.Size(127, 17)
        Me.chkadditems.TabIndex = 13
        Me.chkadditems.Text = "Add Files and Folders"
        Me.chkadditems.UseVisualStyleBackColor = True
        '
        'chkremoveitems
        '
        Me.chkremoveitems.AutoSize = True
        Me.chkremoveitems.Enabled = False
        Me.chkremoveitems.Location = New System.Drawing.Point(164, 130)
        Me.chkremoveitems.Name = "chkremoveitems"
        Me.chkremoveitems.Size = New System.Drawing.Size(148, 17)
        Me.chkremoveitems.TabIndex = 14
        Me.chkremoveitems.Text = "Remove Files and Folders"
        Me.chkremoveitems.UseVisualStyleBackColor = True
        '
        'chkseeACL
        '
        Me.chkseeACL.AutoSize = True
        Me.chkseeACL.Enabled = False
        Me.chkseeACL.Location = New System.Drawing.Point(164, 153)
        Me.chkseeACL.Name = "chkseeACL"
        Me.chkseeACL.Size = New System.Drawing.Size(68, 17)
        Me.chkseeACL.TabIndex = 15
        Me.chkseeACL.Text = "See ACL"
        Me.chkseeACL.UseVisualStyleBackColor = True
        '
        'chkeditACL
        '
        Me.chkeditACL.AutoSize = True
        Me.chkeditACL.Enabled = False
        Me.chkeditACL.Location = New System.Drawing.Point(164, 176)
        Me.chkeditACL.Name = "chkeditACL"
        Me.chkeditACL.Size = New System.Drawing.Size(67, 17)
        Me.chkeditACL.TabIndex = 16
        Me.chkeditACL.Text = "Edit ACL"
        Me.chkeditACL.UseVisualStyleBackColor = True
        '
        'chkautologin
        '
        Me.chkautologin.AutoSize = True
        Me.chkautologin.Location = New System.Drawing.Point(164, 199)
        Me.chkautologin.Name = "chkautologin"
        Me.chkautologin.Size = New System.Drawing.Size(81, 17)
        Me.chkautologin.TabIndex = 17
        Me.chkautologin.Text = "Auto Log-In"
        Me.chkautologin.UseVisualStyleBackColor = True
        '
        'chkLoadUsers
        '
        Me.chkLoadUsers.AutoSize = True
        Me.chkLoadUsers.Enabled = False
        Me.chkLoadUsers.Location = New System.Drawing.Point(164, 222)
        Me.chkLoadUsers.Name = "chkLoadUsers"
        Me.chkLoadUsers.Size = New System.Drawing.Size(80, 17)
        Me.chkLoadUsers.TabIndex = 18
        Me.chkLoadUsers.Text = "Load Users"
        Me.chkLoadUsers.UseVisualStyleBackColor = True
        '
        'chksaveusers
        '
        Me.chksaveusers.AutoSize = True
        Me.chksaveusers.Enabled = False
        Me.chksaveusers.Location = New System.Drawing.Point(164, 245)
        Me.chksaveusers.Name = "chksaveusers"
        Me.chksaveusers.Size = New System.Drawing.Size(81, 17)
        Me.chksaveusers.TabIndex = 19
        Me.chksaveusers.Text = "Save Users"
        Me.chksaveusers.UseVisualStyleBackColor = True
        '
        'lstdetails
        '
        Me.lstdetails.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lstdetails.Location = New System.Drawing.Point(12, 70)
        Me.lstdetails.Name = "lstdetails"
        Me.lstdetails.Size = New System.Drawing.Size(117, 88)
        Me.lstdetails.TabIndex = 20
        Me.lstdetails.UseCompatibleStateImageBehavior = False
        Me.lstdetails.View = System.Windows.Forms.View.Details
        Me.lstdetails.Visible = False
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "PWD"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "LoadList"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "SaveList"
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "AddItems"
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "RemoveItems"
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "SeeACL"
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "EditACL"
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "AutoLogIn"
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "LoadUser"
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "SaveUsers"
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "changeother"
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "ras"
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "seewinusers"
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "changewinuser"
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "usesidmanager"
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "rintlist"
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "printacl"
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "settings"
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "level"
        '
        'chkchangeother
        '
        Me.chkchangeother.AutoSize = True
        Me.chkchangeother.Enabled = False
        Me.chkchangeother.Location = New System.Drawing.Point(164, 268)
        Me.chkchangeother.Name = "chkchangeother"
        Me.chkchangeother.Size = New System.Drawing.Size(175, 17)
        Me.chkchangeother.TabIndex = 21
        Me.chkchangeother.Text = "Change other users files\folders"
        Me.chkchangeother.UseVisualStyleBackColor = True
        '
        'cmdhelp
        '
        Me.cmdhelp.Location = New System.Drawing.Point(318, 35)
        Me.cmdhelp.Name = "cmdhelp"
        Me.cmdhelp.Size = New System.Drawing.Size(21, 20)
        Me.cmdhelp.TabIndex = 22
        Me.cmdhelp.Text = "?"
        Me.cmdhelp.UseVisualStyleBackColor = True
        '
        'chkras
        '
        Me.chkras.AutoSize = True
        Me.chkras.Enabled = False
        Me.chkras.Location = New System.Drawing.Point(164, 291)
        Me.chkras.Name = "chkras"
        Me.chkras.Size = New System.Drawing.Size(156, 17)
        Me.chkras.TabIndex = 23
        Me.chkras.Text = "Can authenticate as system"
        Me.chkras.UseVisualStyleBackColor = True
        '
        'chkseewinusers
        '
        Me.chkseewinusers.AutoSize = True
        Me.chkseewinusers.Enabled = False
        Me.chkseewinusers.Location = New System.Drawing.Point(163, 314)
        Me.chkseewinusers.Name = "chkseewinusers"
        Me.chkseewinusers.Size = New System.Drawing.Size(170, 17)
        Me.chkseewinusers.TabIndex = 24
        Me.chkseewinusers.Text = "Can see the windows users list"
        Me.chkseewinusers.UseVisualStyleBackColor = True
        '
        'chkchangewinuser
        '
        Me.chkchangewinuser.AutoSize = True
        Me.chkchangewinuser.Enabled = False
        Me.chkchangewinuser.Location = New System.Drawing.Point(164, 338)
        Me.chkchangewinuser.Name = "chkchangewinuser"
        Me.chkchangewinuser.Size = New System.Drawing.Size(151, 17)
        Me.chkchangewinuser.TabIndex = 25
        Me.chkchangewinuser.Text = "Can change windows user"
        Me.chkchangewinuser.UseVisualStyleBackColor = True
        '
        'chksidmanager
        '
        Me.chksidmanager.AutoSize = True
        Me.chksidmanager.Enabled = False
        Me.chksidmanager.Location = New System.Drawing.Point(163, 361)
        Me.chksidmanager.Name = "chksidmanager"
        Me.chksidmanager.Size = New System.Drawing.Size(146, 17)
        Me.chksidmanager.TabIndex = 26
        Me.chksidmanager.Text = "Can use the Sid Manager"
        Me.chksidmanager.UseVisualStyleBackColor = True
        '
        'chkprintlist
        '
        Me.chkprintlist.AutoSize = True
        Me.chkprintlist.Enabled = False
        Me.chkprintlist.Location = New System.Drawing.Point(356, 12)
        Me.chkprintlist.Name = "chkprintlist"
        Me.chkprintlist.Size = New System.Drawing.Size(101, 17)
        Me.chkprintlist.TabIndex = 27
        Me.chkprintlist.Text = "Can print the list"
        Me.chkprintlist.UseVisualStyleBackColor = True
        '
        'chkprintacl
        '
        Me.chkprintacl.AutoSize = True
        Me.chkprintacl.Enabled = False
        Me.chkprintacl.Location = New System.Drawing.Point(356, 35)
        Me.chkprintacl.Name = "chkprintacl"
        Me.chkprintacl.Size = New System.Drawing.Size(91, 17)
        Me.chkprintacl.TabIndex = 28
        Me.chkprintacl.Text = "Can print ACL"
        Me.chkprintacl.UseVisualStyleBackColor = True
        '
        'chksettings
        '
        Me.chksettings.AutoSize = True
        Me.chksettings.Enabled = False
        Me.chksettings.Location = New System.Drawing.Point(356, 58)
        Me.chksettings.Name = "chksettings"
        Me.chksettings.Size = New System.Drawing.Size(123, 17)
        Me.chksettings.TabIndex = 29
        Me.chksettings.Text = "Can change settings"
        Me.chksettings.UseVisualStyleBackColor = True
        '
        'lbllevels
        '
        Me.lbllevels.AutoSize = True
        Me.lbllevels.Location = New System.Drawing.Point(353, 85)
        Me.lbllevels.Name = "lbllevels"
        Me.lbllevels.Size = New System.Drawing.Size(91, 13)
        Me.lbllevels.TabIndex = 30
        Me.lbllevels.Text = "Heirarchical level:"
        '
        'txtlevel
        '
        Me.txtlevel.Location = New System.Drawing.Point(395, 104)
        Me.txtlevel.Maximum = New Decimal(New Integer() {-1, -1, -1, 0})
        Me.txtlevel.Name = "txtlevel"
        Me.txtlevel.Size = New System.Drawing.Size(49, 20)
        Me.txtlevel.TabIndex = 31
        Me.txtlevel.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmusersmanager
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(534, 388)
        Me.Controls.Add(Me.txtlevel)
        Me.Controls.Add(Me.lbllevels)
        Me.Controls.Add(Me.chksettings)
        Me.Controls.Add(Me.chkprintacl)
        Me.Controls.Add(Me.chkprintlist)
        Me.Controls.Add(Me.chksidmanager)
        Me.Controls.Add(Me.chkchangewinuser)
        Me.Controls.Add(Me.chkseewinusers)
        Me.Controls.Add(Me.chkras)
        Me.Controls.Add(Me.cmdhelp)
        Me.Controls.Add(Me.chkchangeother)
        Me.Controls.Add(Me.lstdetails)
        Me.Controls.Add(Me.chksaveusers)
        Me.Controls.Add(Me.chkLoadUsers)
        Me.Controls.Add(Me.chkautologin)
        Me.Controls.Add(Me.chkeditACL)
        Me.Controls.Add(Me.chkseeACL)
        Me.Controls.Add(Me.chkremoveitems)
        Me.Controls.Add(Me.chkadditems)
        Me.Controls.Add(Me.chksavelist)
        Me.Controls.Add(Me.chkloadlist)
        Me.Controls.Add(Me.txtpwd)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblname)
        Me.Controls.Add(Me.txtname)
        Me.Controls.Add(Me.cmdclose)
        Me.Controls.Add(Me.cmdcancel)
        Me.Controls.Add(Me.cmdapply)
        Me.Controls.Add(Me.cmddelete)
        Me.Controls.Add(Me.cmdedit)
        Me.Controls.Add(Me.cmdnew)
        Me.Controls.Add(Me.lstusers)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmusersmanager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Users Manager"
        CType(Me.txtlevel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstusers As System.Windows.Forms.ListBox
    Friend WithEvents cmdnew As System.Windows.Forms.Button
    Friend WithEvents cmdedit As System.Windows.Forms.Button
    Friend WithEvents cmddelete As System.Windows.Forms.Button
    Friend WithEvents cmdapply As System.Windows.Forms.Button
    Friend WithEvents cmdcancel As System.Windows.Forms.Button
    Friend WithEvents cmdclose As System.Windows.Forms.Button
    Friend WithEvents txtname As System.Windows.Forms.TextBox
    Friend WithEvents lblname As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtpwd As System.Windows.Forms.TextBox
    Friend WithEvents chkloadlist As System.Windows.Forms.CheckBox
    Friend WithEvents chksavelist As System.Windows.Forms.CheckBox
    Friend WithEvents chkadditems As System.Windows.Forms.CheckBox
    Friend WithEvents chkremoveitems As System.Windows.Forms.CheckBox
    Friend WithEvents chkseeACL As System.Windows.Forms.CheckBox
    Friend WithEvents chkeditACL As System.Windows.Forms.CheckBox
    Friend WithEvents chkautologin As System.Windows.Forms.CheckBox
    Friend WithEvents chkLoadUsers As System.Windows.Forms.CheckBox
    Friend WithEvents chksaveusers As System.Windows.Forms.CheckBox
    Friend WithEvents lstdetails As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents chkchangeother As System.Windows.Forms.CheckBox
    Friend WithEvents cmdhelp As System.Windows.Forms.Button
    Friend WithEvents chkras As System.Windows.Forms.CheckBox
    Friend WithEvents chkseewinusers As System.Windows.Forms.CheckBox
    Friend WithEvents chkchangewinuser As System.Windows.Forms.CheckBox
    Friend WithEvents chksidmanager As System.Windows.Forms.CheckBox
    Friend WithEvents chkprintlist As System.Windows.Forms.CheckBox
    Friend WithEvents chkprintacl As System.Windows.Forms.CheckBox
    Friend WithEvents chksettings As System.Windows.Forms.CheckBox
    Friend WithEvents lbllevels As System.Windows.Forms.Label
    Friend WithEvents txtlevel As System.Windows.Forms.NumericUpDown
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
End Class

''' <summary>
''' Lets the user tick which built-in groups apply and keeps the ticks in BIG.FFA in the program
''' folder.
''' </summary>
Public Class frmBIG

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    Private Sub frmBIG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Languages.FilesAndFoldersAccess.BUILTINGroups.frmBIG.InterfaceTexts(Me, frmmain.LangID)

        Dim z As New frmwinusers.BuiltInGroups
        ' This must read the same BuiltInGroups layout that cmdsave_Click writes, because a binary
        ' record carries no field names.
        FileOpen(1, frmmain.ProgPath & "\BIG.FFA", OpenMode.Binary)
        Try
            FileGet(1, z)
        Finally
            FileClose(1)
        End Try

        ' See if is in a supported version
        If z.FileVersion <> frmwinusers.BIGLastVersion Then
            ' cmdsave_Click always writes "1.0", so any other value means the record does not
            ' match this layout.
            MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.DialogBoxes.FileNotValid(frmmain.LangID))
            Me.Close()
        Else
            ' These indices follow the list's sorted order, not the designer order. Adding or
            ' renaming a group can shift every later index, both here and in cmdsave_Click.
            lstgroups.SetItemChecked(0, z.AccountOperators)
            lstgroups.SetItemChecked(1, z.Administrators)
            lstgroups.SetItemChecked(2, z.Anonymous)
            lstgroups.SetItemChecked(3, z.AuthenticatedUsers)
            lstgroups.SetItemChecked(4, z.BackupOperators)
            lstgroups.SetItemChecked(5, z.Batch)
            lstgroups.SetItemChecked(6, z.Dialup)
            lstgroups.SetItemChecked(7, z.Guests)
            lstgroups.SetItemChecked(8, z.IncomingForestTrustBuilders)
            lstgroups.SetItemChecked(9, z.Network)
            lstgroups.SetItemChecked(10, z.NetworkConfigurationOperators)
            lstgroups.SetItemChecked(11, z.PerformanceLogonUsers)
            lstgroups.SetItemChecked(12, z.PerformanceMonitorUsers)
            lstgroups.SetItemChecked(13, z.PowerUsers)
            ' Print Operators sorts after Pre-Windows 2000 Compatible Access, so it is item 15 and
            ' that group is item 14.
            lstgroups.SetItemChecked(15, z.PrintOperators)
            lstgroups.SetItemChecked(14, z.PW2KCA)
            lstgroups.SetItemChecked(16, z.RemoteDesktopUsers)
            lstgroups.SetItemChecked(17, z.Replicators)
            lstgroups.SetItemChecked(18, z.Service)
            lstgroups.SetItemChecked(19, z.SeverOperators)
            lstgroups.SetItemChecked(20, z.TerminalLicenseService)
            lstgroups.SetItemChecked(21, z.Users)
            lstgroups.SetItemChecked(22, z.WindowsAuthorizationAccessGroup)
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        Dim z As New frmwinusers.BuiltInGroups
        ' frmBIG_Load accepts only this value. A change to the record layout needs a new version
        ' string in BIGLastVersion.
        z.FileVersion = frmwinusers.BIGLastVersion
        z.AccountOperators = lstgroups.GetItemChecked(0)
        z.Administrators = lstgroups.GetItemChecked(1)
        z.Anonymous = lstgroups.GetItemChecked(2)
        z.AuthenticatedUsers = lstgroups.GetItemChecked(3)
        z.BackupOperators = lstgroups.GetItemChecked(4)
        z.Batch = lstgroups.GetItemChecked(5)
        z.Dialup = lstgroups.GetItemChecked(6)
        z.Guests = lstgroups.GetItemChecked(7)
        z.IncomingForestTrustBuilders = lstgroups.GetItemChecked(8)
        z.Network = lstgroups.GetItemChecked(9)
        z.NetworkConfigurationOperators = lstgroups.GetItemChecked(10)
        z.PerformanceLogonUsers = lstgroups.GetItemChecked(11)
        z.PerformanceMonitorUsers = lstgroups.GetItemChecked(12)
        z.PowerUsers = lstgroups.GetItemChecked(13)
        z.PrintOperators = lstgroups.GetItemChecked(15)
        z.PW2KCA = lstgroups.GetItemChecked(14)
        z.RemoteDesktopUsers = lstgroups.GetItemChecked(16)
        z.Replicators = lstgroups.GetItemChecked(17)
        z.Service = lstgroups.GetItemChecked(18)
        z.SeverOperators = lstgroups.GetItemChecked(19)
        z.TerminalLicenseService = lstgroups.GetItemChecked(20)
        z.Users = lstgroups.GetItemChecked(21)
        z.WindowsAuthorizationAccessGroup = lstgroups.GetItemChecked(22)

        ' Binary FilePut writes from the start of the file, over the previous record.
        FileOpen(1, frmmain.ProgPath & "\BIG.FFA", OpenMode.Binary)
        FilePut(1, z)
        FileClose(1)
        Me.Close()
    End Sub

End Class

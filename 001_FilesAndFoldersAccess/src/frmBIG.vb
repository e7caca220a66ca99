''' <summary>
''' Lets the user view and change one yes/no flag per built-in group, kept as a single binary record
''' in BIG.FFA under the program path. Load reads the whole record and checks its version string
''' against BIGLastVersion. On a mismatch it shows an error and closes; otherwise it ticks the
''' checklist items. Save builds a fresh record from the checklist and writes it back. The two
''' methods share only the file and a fixed mapping from list index to record field, so both must
''' change together.
''' </summary>
Public Class frmBIG

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Interface texts are set before the file is read, so an error message during load is already
    ''' in the user's language.
    ''' </summary>
    Private Sub frmBIG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Languages.FilesAndFoldersAccess.BUILTINGroups.frmBIG.InterfaceTexts(Me, frmmain.LangID)

        Dim BIG As New frmwinusers.BuiltInGroups
        ' File number 1 is fixed in both methods. The Finally closes it even when FileGet throws,
        ' and the exception still leaves this handler.
        FileOpen(1, frmmain.ProgPath & "\BIG.FFA", OpenMode.Binary)
        Try
            FileGet(1, BIG)
        Finally
            FileClose(1)
        End Try

        ' See if is in a supported version
        If BIG.FileVersion <> frmwinusers.BIGLastVersion Then
            ' No checklist item is set for a record of another version, so the form closes without
            ' showing stale or misread flags.
            MsgBox(Languages.FilesAndFoldersAccess.Main.Messages.DialogBoxes.FileNotValid(frmmain.LangID))
            Me.Close()
        Else
            ' Each index must match the item order in the checklist. Index 14 maps to PW2KCA and
            ' 15 to PrintOperators, and cmdsave_Click uses the same pairing in reverse.
            lstgroups.SetItemChecked(0, BIG.AccountOperators)
            lstgroups.SetItemChecked(1, BIG.Administrators)
            lstgroups.SetItemChecked(2, BIG.Anonymous)
            lstgroups.SetItemChecked(3, BIG.AuthenticatedUsers)
            lstgroups.SetItemChecked(4, BIG.BackupOperators)
            lstgroups.SetItemChecked(5, BIG.Batch)
            lstgroups.SetItemChecked(6, BIG.Dialup)
            lstgroups.SetItemChecked(7, BIG.Guests)
            lstgroups.SetItemChecked(8, BIG.IncomingForestTrustBuilders)
            lstgroups.SetItemChecked(9, BIG.Network)
            lstgroups.SetItemChecked(10, BIG.NetworkConfigurationOperators)
            lstgroups.SetItemChecked(11, BIG.PerformanceLogonUsers)
            lstgroups.SetItemChecked(12, BIG.PerformanceMonitorUsers)
            lstgroups.SetItemChecked(13, BIG.PowerUsers)
            lstgroups.SetItemChecked(15, BIG.PrintOperators)
            lstgroups.SetItemChecked(14, BIG.PW2KCA)
            lstgroups.SetItemChecked(16, BIG.RemoteDesktopUsers)
            lstgroups.SetItemChecked(17, BIG.Replicators)
            lstgroups.SetItemChecked(18, BIG.Service)
            lstgroups.SetItemChecked(19, BIG.SeverOperators)
            lstgroups.SetItemChecked(20, BIG.TerminalLicenseService)
            lstgroups.SetItemChecked(21, BIG.Users)
            lstgroups.SetItemChecked(22, BIG.WindowsAuthorizationAccessGroup)
        End If
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        ' A new record is filled rather than the loaded one, so every flag comes from the
        ' checklist as it stands now.
        Dim BIG As New frmwinusers.BuiltInGroups
        ' frmBIG_Load accepts only this value. A change to the record layout needs a new version
        ' string in BIGLastVersion.
        BIG.FileVersion = frmwinusers.BIGLastVersion
        BIG.AccountOperators = lstgroups.GetItemChecked(0)
        BIG.Administrators = lstgroups.GetItemChecked(1)
        BIG.Anonymous = lstgroups.GetItemChecked(2)
        BIG.AuthenticatedUsers = lstgroups.GetItemChecked(3)
        BIG.BackupOperators = lstgroups.GetItemChecked(4)
        BIG.Batch = lstgroups.GetItemChecked(5)
        BIG.Dialup = lstgroups.GetItemChecked(6)
        BIG.Guests = lstgroups.GetItemChecked(7)
        BIG.IncomingForestTrustBuilders = lstgroups.GetItemChecked(8)
        BIG.Network = lstgroups.GetItemChecked(9)
        BIG.NetworkConfigurationOperators = lstgroups.GetItemChecked(10)
        BIG.PerformanceLogonUsers = lstgroups.GetItemChecked(11)
        BIG.PerformanceMonitorUsers = lstgroups.GetItemChecked(12)
        BIG.PowerUsers = lstgroups.GetItemChecked(13)
        BIG.PrintOperators = lstgroups.GetItemChecked(15)
        BIG.PW2KCA = lstgroups.GetItemChecked(14)
        BIG.RemoteDesktopUsers = lstgroups.GetItemChecked(16)
        BIG.Replicators = lstgroups.GetItemChecked(17)
        BIG.Service = lstgroups.GetItemChecked(18)
        BIG.SeverOperators = lstgroups.GetItemChecked(19)
        BIG.TerminalLicenseService = lstgroups.GetItemChecked(20)
        BIG.Users = lstgroups.GetItemChecked(21)
        BIG.WindowsAuthorizationAccessGroup = lstgroups.GetItemChecked(22)

        ' The file is written from its start with the same file number and record type that
        ' frmBIG_Load reads.
        FileOpen(1, frmmain.ProgPath & "\BIG.FFA", OpenMode.Binary)
        FilePut(1, BIG)
        FileClose(1)
        Me.Close()
    End Sub

End Class

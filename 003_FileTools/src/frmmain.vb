' Works out which layout and version a binary list, users or backup file uses. Each Detect
' function reads the whole file into one structure with FileGet, trying layouts oldest first. When
' a read throws or the version field does not match, nested Try blocks fall through to the next
' layout. Every attempt shares VB file number 1, so each path closes it before the next FileOpen.
' The result is a FileTypes value, and Unknown comes back when the last layout's read also throws.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    Friend WithEvents cmdcheck As System.Windows.Forms.Button
    Friend WithEvents cmdfull As System.Windows.Forms.Button
    Friend WithEvents cmdcreatebackup As System.Windows.Forms.Button
    Friend WithEvents cmdunpackbackup As System.Windows.Forms.Button
    Friend WithEvents cmdupdate As System.Windows.Forms.Button
    Friend WithEvents mnuupdate As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ItemsListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulist1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulist1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulist1_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsersListToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuusers1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuusers1_1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuusers1_2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LibraryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulib1_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnulib1_1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Declared Public while the other controls are Friend, so code outside this assembly can read
    ''' or set the path too.
    ''' </summary>
    Public WithEvents txtpath As System.Windows.Forms.TextBox
    Friend WithEvents mnulist2_0 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuusers2_0 As System.Windows.Forms.ToolStripMenuItem

#Region "Update Checked Event"
    ''' <summary>
    ''' Private, so only code inside frmmain can raise or handle it, and its signature comes from
    ''' UpdateCompletedEventHandler.
    ''' </summary>
    Private Event UpdateCompleted As UpdateCompletedEventHandler
#End Region

    ''' <summary>
    ''' Layouts are tried oldest first. The 2.0 layout is read when reading as 1.1 throws or gives
    ''' another version, as a 2.0 file that reads cleanly as 1.1 (an empty list does) gives "2.0".
    ''' </summary>
    Private Function DetectListFileVer(ByVal Path) As FileTypes
        Try
            Dim ListFile1_1 As New List1_1
            ' If FileOpen or FileGet throws, control goes to the Catch below, which tries the 2.0
            ' layout.
            FileOpen(1, CStr(Path), OpenMode.Binary)
            FileGet(1, ListFile1_1)
            FileClose(1)
            Select Case ListFile1_1.FileVersion
                Case SIDLibFileVer : Return FileTypes.List1_1
                Case "1.2" : Return FileTypes.List1_2
                ' Throwing here reuses the Catch path, so a wrong version string and a failed read
                ' lead to the same next attempt.
                Case Else : Throw New FormatException
            End Select
        Catch
            ' File 1 may still be open when FileGet threw, and closing it first keeps the next
            ' FileOpen on number 1 from failing because the number is already in use.
            FileClose(1)
            Try
                Dim ListFile2_0 As New List2_0
                FileOpen(1, CStr(Path), OpenMode.Binary)
                FileGet(1, ListFile2_0)
                FileClose(1)
                Select Case ListFile2_0.FileVersion
                    Case "2.0" : Return FileTypes.List2_0
                End Select
            Catch
                FileClose(1)
                Return FileTypes.Unknown
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Tries the users layouts in order 1.0, then 1.1/1.2, then 2.0. Example: a 1.1 file read as
    ''' 1.0 either throws or stops short of EOF, so the 1.1 read runs and its FileVersion picks
    ''' UsersList1_1 or UsersList1_2.
    ''' </summary>
    Private Function DetectUsersFileVer(ByVal Path) As FileTypes
        Try
            Dim UsersFile1_0 As New UsersList1_0
            FileOpen(1, CStr(Path), OpenMode.Binary)
            FileGet(1, UsersFile1_0)
            ' A 1.0 file has no version, so it counts as 1.0 when it reads without error to its end.
            If Not EOF(1) Then Throw New FormatException
            FileClose(1)
            Return FileTypes.UsersList1_0
        Catch
            ' Same reason as in the list check: release number 1 before it is reopened for the
            ' next layout.
            FileClose(1)
            Try
                Dim UsersFile1_1 As New UsersList1_1
                FileOpen(1, CStr(Path), OpenMode.Binary)
                FileGet(1, UsersFile1_1)
                FileClose(1)
                ' 1.1 and 1.2 share the UsersList1_1 layout here, and only the version string
                ' tells them apart.
                Select Case UsersFile1_1.FileVersion
                    Case SIDLibFileVer : Return FileTypes.UsersList1_1
                    Case "1.2" : Return FileTypes.UsersList1_2
                    Case Else : Throw New FormatException
                End Select
            Catch
                FileClose(1)
                Try
                    Dim UsersFile2_0 As New UsersList2_0
                    FileOpen(1, CStr(Path), OpenMode.Binary)
                    FileGet(1, UsersFile2_0)
                    FileClose(1)
                    Select Case UsersFile2_0.FileVersion
                        Case "2.0" : Return FileTypes.UsersList2_0
                    End Select
                Catch
                    FileClose(1)
                    Return FileTypes.Unknown
                End Try
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Same three-step order as the users check, but a backup's version lives in its embedded Users
    ''' record, so 1.1, 1.2 and 2.0 are told apart through Users.FileVersion.
    ''' </summary>
    Private Function DetectBackUpFileVer(ByVal Path) As FileTypes
        Try
            Dim BackUpFile1_0 As New BackUp1_0
            FileOpen(1, CStr(Path), OpenMode.Binary)
            FileGet(1, BackUpFile1_0)
            ' No version here either, so a 1.0 backup must read without error to the end of the file.
            If Not EOF(1) Then Throw New FormatException
            FileClose(1)
            Return FileTypes.BackUp1_0
        Catch
            FileClose(1)
            Try
                Dim BackUpFile1_1 As New BackUp1_1
                FileOpen(1, CStr(Path), OpenMode.Binary)
                FileGet(1, BackUpFile1_1)
                FileClose(1)
                Select Case BackUpFile1_1.Users.FileVersion
                    Case SIDLibFileVer : Return FileTypes.BackUp1_1
                    Case "1.2" : Return FileTypes.BackUp1_2
                    Case Else : Throw New FormatException
                End Select
            Catch
                ' Reached when the 1.1 read throws or its Users version is neither SIDLibFileVer
                ' nor "1.2".
                FileClose(1)
                Try
                    Dim BackUpFile2_0 As New BackUp2_0
                    FileOpen(1, CStr(Path), OpenMode.Binary)
                    FileGet(1, BackUpFile2_0)
                    FileClose(1)
                    Select Case BackUpFile2_0.Users.FileVersion
                        Case "2.0" : Return FileTypes.BackUp2_0
                    End Select
                Catch
                    ' Only reached when the 2.0 read itself throws, meaning the file matches none
                    ' of the backup layouts tried.
                    FileClose(1)
                    Return FileTypes.Unknown
                End Try
            End Try
        End Try
    End Function

End Class

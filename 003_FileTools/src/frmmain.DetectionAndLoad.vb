' Works out a file's type and sets up the main form. DetectFile asks the list, users, backup and
' other-type detectors in that order and takes the first answer that is not Unknown.
' DetectOthersFileVer tries several binary record layouts on file number 1, one after another. On
' load, a language ID is read from the current user's registry. That ID then drives the interface
' texts and the log messages written through Msg.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set in frmmain_Load to the registry "Language" value, or to -1 when the key is missing, and
    ''' passed to every Languages lookup.
    ''' </summary>
    Public LangID As Integer
    ''' <summary>
    ''' One log shared by the load, note and clear handlers; it scrolls and stamps each entry with
    ''' the date.
    ''' </summary>
    Private Msg As New Messages

    Friend WithEvents cmdbrowse As System.Windows.Forms.Button

#Region "File Detection"

    ''' <summary>
    ''' Other file types detection
    ''' </summary>
    ''' <param name="Path">File path</param>
    ''' <returns>FileType</returns>
    ''' <remarks>Used by "DetectFile" function</remarks>
    Private Function DetectOthersFileVer(ByVal Path) As FileTypes
        ' Each candidate layout is tried in turn, and the first one that reads without an exception
        ' and fits (its version, or the whole file where it has none) decides the type. The order of
        ' the nested tries therefore sets which type wins when a file fits more than one layout.
        Try
            Dim ACL1_0 As ElementACL1_0 = Nothing
            ' File Access Control List
            FileOpen(1, Path, OpenMode.Binary)
            FileGet(1, ACL1_0)
            ' Throwing here lands in the Catch, which closes file 1 and tries the next layout.
            If ACL1_0.FileVersion <> ACLFileVer Then Throw New FormatException
            FileClose(1)
            Return FileTypes.ACL1_0
        Catch
            ' Every attempt reuses file number 1, so each Catch closes it before the next attempt
            ' opens it again.
            FileClose(1)
            Try
                Dim SIDFile1_0 As Sid1_0 = Nothing
                ' SID file
                FileOpen(1, Path, OpenMode.Binary)
                FileGet(1, SIDFile1_0)
                ' A SID file is accepted only if its record uses up the whole file, with no bytes
                ' left over.
                If Not EOF(1) Then Throw New FormatException
                FileClose(1)
                Return FileTypes.Sid1_0
            Catch
                FileClose(1)
                Try
                    Dim Lib1_0 As Library1_0 = Nothing
                    ' SID library file 1.0
                    FileOpen(1, Path, OpenMode.Binary)
                    FileGet(1, Lib1_0)
                    If Not EOF(1) Then Throw New FormatException
                    FileClose(1)
                    Return FileTypes.Library1_0
                Catch
                    FileClose(1)
                    Try
                        Dim Lib1_1 As Library1_1 = Nothing
                        ' SID library file 1.1
                        FileOpen(1, Path, OpenMode.Binary)
                        FileGet(1, Lib1_1)
                        FileClose(1)
                        ' File 1 is already closed at this point, so the version check decides the
                        ' result without the channel still open.
                        Select Case Lib1_1.FileVersion
                            Case SIDLibFileVer
                                Return FileTypes.Library1_1
                            Case Else
                                Throw New FormatException
                        End Select
                    Catch
                        FileClose(1)
                        Try
                            Dim ListFile1_0 As List1_0 = Nothing
                            ' List file
                            FileOpen(1, Path, OpenMode.Binary)
                            FileGet(1, ListFile1_0)
                            FileClose(1)
                            ' No version or end-of-file check applies here, so any file that can
                            ' be read into this record counts as a list file; Unknown comes only
                            ' when even this read fails.
                            Return FileTypes.List1_0
                        Catch
                            FileClose(1)
                            Return FileTypes.Unknown
                        End Try
                    End Try
                End Try
            End Try
        End Try
    End Function

    ''' <summary>Detect automaticaly the file type</summary>
    ''' <param name="Path">File path</param>
    ''' <returns>FileType</returns>
    Private Function DetectFile(ByVal Path) As FileTypes
        ' The order of the calls below sets which detector wins when a file fits more than one
        ' family.
        Dim FileType As FileTypes = FileTypes.Unknown
        ' List Files
        FileType = DetectListFileVer(Path)
        If FileType <> FileTypes.Unknown Then
            Return FileType
        End If
        ' Users list files
        FileType = DetectUsersFileVer(Path)
        If FileType <> FileTypes.Unknown Then
            Return FileType
        End If
        ' Back up files
        FileType = DetectBackUpFileVer(Path)
        If FileType <> FileTypes.Unknown Then
            Return FileType
        End If
        ' Others
        FileType = DetectOthersFileVer(Path)
        If FileType <> FileTypes.Unknown Then
            Return FileType
        End If
    End Function

#End Region

#Region "Form"

    ''' <summary>
    ''' Runs when UpdateCompleted is raised and gives the path box and the browse button back to the
    ''' user.
    ''' </summary>
    Private Sub UpdateCompletedRised() Handles Me.UpdateCompleted

        ' Enabled the controls
        txtpath.Enabled = True
        cmdbrowse.Enabled = True

    End Sub

    Private Sub frmmain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Msg.Scroll = True
        Msg.AddDate = True

        Msg.AddMesage("Initializing", Messages.MessageTypes.Info)
        Msg.AddMesage("Loading Language data", Messages.MessageTypes.Note)

        ' When the key is missing, the form still loads and the text lookups are called with
        ' LangID -1.
        Dim Key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access")
        If IsNothing(Key) = True Then
            MsgBox("Unable to find the language data!")
            LangID = -1
        Else
            ' If the value is absent, GetValue returns Nothing and CInt turns it into 0.
            LangID = CInt(Key.GetValue("Language"))
            Key.Close()
        End If

        ' These menu items are passed so their texts are set for the chosen language along with
        ' the form's own controls.
        Languages.FileTools.Main.frmMain.InterfaceTexts(Me, LangID, New System.Windows.Forms.ToolStripMenuItem() {ItemsListToolStripMenuItem, UsersListToolStripMenuItem, LibraryToolStripMenuItem, mnulist1_0, mnulist1_1, mnulist1_2, mnulist2_0, mnuusers1_0, mnuusers1_1, mnuusers1_2, mnuusers2_0, mnulib1_0, mnulib1_1})

        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Completed(LangID), Messages.MessageTypes.Info)

    End Sub

    Private Sub cmdnote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnote.Click
        Msg.AddMesage(Languages.FileTools.Main.MsgLog.Messges.Notes(LangID), Messages.MessageTypes.Notice)
    End Sub

    Private Sub cmdclear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclear.Click
        ' Empties the message log; the LangID and Msg settings are left as they are.
        Msg.Clear()
    End Sub

#End Region

End Class

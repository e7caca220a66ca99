' Updates an existing installation in place. On load it reads the installed folder and the
' language index from the current user's registry key and fills the language list. The Next button
' copies the Help folder and the program files into that folder, rewrites the registry settings
' and can convert the Users and List data files through BFFAIToFT.Update. Each handler sends
' runtime errors to MsgError.MsgError.MsgError, whose answer either resumes at the next statement,
' leaves the handler or ends the application. Lang, from Variables, picks the language of every
' text and message.
Imports Microsoft.Win32
Partial Public Class frmupdate
    Private Const LastVer As String = "2.0"

    Private Sub frmupdate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Errore

        Languages.Installer.Update.frmUpdate.InterfaceTexts(Me, Lang)
        ' When the application is not installed, Next is disabled and the registry reads below are
        ' skipped, so the path box and language list stay empty.
        If frminstall.AppInstalled = False Then
            MsgBox(Languages.Installer.Update.Messages.Msgs.AppNotInstalled(Lang), MsgBoxStyle.Critical)
            cmdnext.Enabled = False
            Exit Sub
        End If
        ' OpenSubKey returns Nothing for a missing key, so calling GetValue on it raises an error
        ' that goes to Errore.
        txtpath.Text = Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("FFAPath")

        cmblang.Items.Clear()
        Dim LV
        For LV = 0 To Languages.Languages.AvvLang().GetUpperBound(0)
            cmblang.Items.Add(Languages.Languages.AvvLang()(LV))
        Next

        ' A stored index outside the list raises an error, which goes to Errore.
        cmblang.SelectedIndex = Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("Language")
Exit Sub
Errore:
' Nxt resumes after the failing statement, Same runs nothing and so leaves the Sub, and Exi ends
' the whole process.
Select Case MsgError.MsgError.MsgError(Me, Err)
    Case MsgError.Resume.Nxt
        Resume Next
    Case MsgError.Resume.Same
    Case MsgError.Resume.Exi
        End
End Select
    End Sub

    ''' <summary>
    ''' Draws two 2-pixel bands at y 47–48 and 342–343. Step i runs from x=i to 500−i in colour
    ''' (255−i, 255−i, 255). For example, i=100 draws (155,155,255) from 100 to 400. Later, shorter
    ''' lines overdraw the centre, so the edges stay white and the middle turns blue.
    ''' </summary>
    Private Sub frmupdate_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        On Error GoTo err
        Dim objGraphic As Graphics   'Dichiarazione variabile grafica
        objGraphic = Me.CreateGraphics
        Dim i As Integer     'Indice del ciclo
        For i = 0 To 255
            Dim colore As Color = Color.FromArgb(255 - i, 255 - i, 255)
            'Riga orizzontale
            Using P As New Pen(colore)
                objGraphic.DrawLine(P, i, 48, 500 - i, 48) 'Disegna prima riga
                objGraphic.DrawLine(P, i, 47, 500 - i, 47) 'Disegna seconda riga
            End Using
        Next

        For i = 0 To 255
            Dim colore As Color = Color.FromArgb(255 - i, 255 - i, 255)
            Using P As New Pen(colore)
                objGraphic.DrawLine(P, i, 343, 500 - i, 343) 'Disegna prima riga
                objGraphic.DrawLine(P, i, 342, 500 - i, 342) 'Disegna seconda riga
            End Using
        Next
        objGraphic.Dispose()
        Exit Sub
err:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
            Case MsgError.Resume.Exi
                End
        End Select
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        On Error GoTo Errore

        ' The English text stands only if the localized lookup fails and the handler resumes next.
        Dim Chiusura As String = "Do you really want exit?"
        Chiusura = Languages.Installer.General.CloseMsg(Lang)
        ' End stops the whole application, not just this form.
        If MsgBox(Chiusura, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            End
        End If
Exit Sub
Errore:
Select Case MsgError.MsgError.MsgError(Me, Err)
    Case MsgError.Resume.Nxt
        Resume Next
    Case MsgError.Resume.Same
    Case MsgError.Resume.Exi
        End
End Select
    End Sub

    Private Sub cmdback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdback.Click
        On Error GoTo Errore

        ' The settings form is shown before this one closes, so the application always has a
        ' visible form.
        frmsettings.Show()
        frmsettings.BringToFront()

        Me.Close()
Exit Sub
Errore:
Select Case MsgError.MsgError.MsgError(Me, Err)
    Case MsgError.Resume.Nxt
        Resume Next
    Case MsgError.Resume.Same
    Case MsgError.Resume.Exi
        End
End Select
    End Sub

    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        On Error GoTo Errore

        ' The ten increments below take the bar to 10 before the data files are converted.
        Progress.Value = 0
        Progress.Maximum = 10

        ' Help is emptied first so files dropped from the new Help don't remain; Help, the data files
        ' and the program files go under txtpath, the installed folder.
        If My.Computer.FileSystem.DirectoryExists(txtpath.Text & "\Help") Then
            My.Computer.FileSystem.DeleteDirectory(txtpath.Text & "\Help", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
        End If

        Progress.Value += 1
        ' Overwrite is True, so files from the installer's Help folder replace existing ones.
        My.Computer.FileSystem.CopyDirectory(My.Application.Info.DirectoryPath & "\Help", txtpath.Text & "\Help", True)

        ' Sets only the Archive attribute on the folder itself, clearing flags such as ReadOnly or
        ' Hidden; the files inside keep theirs.
        My.Computer.FileSystem.GetDirectoryInfo(txtpath.Text & "\Help").Attributes = IO.FileAttributes.Archive

        Progress.Value += 1
        FileCopy(My.Application.Info.DirectoryPath & "\FilesAndFolders Access.exe", txtpath.Text & "\FilesAndFolders Access.exe")
        Progress.Value += 1
        FileCopy(My.Application.Info.DirectoryPath & "\Languages.dll", txtpath.Text & "\Languages.dll")
        Progress.Value += 1
        FileCopy(My.Application.Info.DirectoryPath & "\MsgError.dll", txtpath.Text & "\MsgError.dll")
        Progress.Value += 1
        ' Unchecking removes an earlier copy, so the folder matches the current choice.
        If chkpsexec.Checked Then
            FileCopy(My.Application.Info.DirectoryPath & "\Psexec.exe", txtpath.Text & "\Psexec.exe")
        Else
            If My.Computer.FileSystem.FileExists(txtpath.Text & "\Psexec.exe") Then
                My.Computer.FileSystem.DeleteFile(txtpath.Text & "\Psexec.exe", FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.DeletePermanently)
            End If
        End If
        FileCopy(My.Application.Info.DirectoryPath & "\FileTools.exe", txtpath.Text & "\FileTools.exe")
        Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("FFAPath", txtpath.Text)
        Progress.Value += 1
        Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("Language", cmblang.SelectedIndex)
        Progress.Value += 1
        ' LogInView and SaveLog are reset to these fixed string values on every update.
        Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("LogInView", "1")
        Progress.Value += 1
        Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("SaveLog", "False")
        Progress.Value += 1
        ' "NONE" marks an absent value, so LogPath is created empty only once and an existing path
        ' is kept.
        If Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access").GetValue("LogPath", "NONE") = "NONE" Then
            Registry.CurrentUser.OpenSubKey("Software\TelriVio\Files&Folders Access", True).SetValue("LogPath", "")
        End If
        Progress.Value += 1
        ' One Updater serves both conversions, and each block sets its own type and paths. Input
        ' and output are the same file, so it is converted in place.
        Dim Updater As New BFFAIToFT.Update
        Dim lret As Boolean
        If chkusers.Checked Then
            With Updater
                .DataType = BFFAIToFT.Update.FileTypes.Users
                .InputPath = txtpath.Text & "\Users.FFA"
                .OutputPath = txtpath.Text & "\Users.FFA"
                lret = .UpdateUsers
            End With

            ' A failed conversion only shows a message; the update continues.
            If lret = False Then
                MsgBox(Languages.Installer.Update.Messages.Msgs.NotUpdated(Lang), MsgBoxStyle.Critical)
            End If
        End If

        If chklist.Checked Then
            With Updater
                .DataType = BFFAIToFT.Update.FileTypes.List
                .InputPath = txtpath.Text & "\List.FFA"
                .OutputPath = txtpath.Text & "\List.FFA"
                lret = .UpdateList
            End With

            If lret = False Then
                MsgBox(Languages.Installer.Update.Messages.Msgs.NotUpdated(Lang), MsgBoxStyle.Critical)
            End If
        End If

        ' The bar resets and the completion message appears even if a data file failed to convert.
        Progress.Value = 0
        MsgBox(Languages.Installer.Update.Messages.Msgs.Completed(Lang), MsgBoxStyle.Information)
Exit Sub
Errore:
Select Case MsgError.MsgError.MsgError(Me, Err)
    Case MsgError.Resume.Nxt
        Resume Next
    Case MsgError.Resume.Same
    Case MsgError.Resume.Exi
        End
End Select
End Sub
End Class

''' <summary>
''' Settings page of an installer wizard. On load it shows the installer's texts in the current
''' language, fills the language list and proposes a default program-menu folder. Next copies every
''' option into the shared Variables and then opens either the install form or the update form. Back
''' returns to the language form. Ticking Uninstall or Update disables the other options. Each
''' handler sends runtime errors to MsgError, whose answer decides whether to resume at the next
''' statement, leave the handler or end the program.
''' </summary>
Public Class frmsettings
    Private Sub frmsettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo Err_
        ' Control texts are set from Variables.Lang, the installer's interface language, before
        ' the language list is filled.
        Call Languages.Installer.Settings.InterfaceTexts(Me, Variables.Lang)
        Dim cont
        cmblang.Items.Clear()

        ' GetUpperBound(0) is the last index, so every entry of AvvLang is added and each combo
        ' index equals its array index.
        For cont = 0 To Languages.Languages.AvvLang.GetUpperBound(0)
            cmblang.Items.Add(Languages.Languages.AvvLang(cont))
        Next
        ' If Variables.Lang is outside the list's range, setting the index raises an error, which
        ' goes to Err_.
        cmblang.SelectedIndex = Variables.Lang
        ' This is only a proposed value: the user can edit it, and Next stores it in
        ' Variables.AllProgPath.
        txtallprogpath.Text = Environ("Userprofile") & "\Menu Avvio\Programmi\Telrivio\FilesAndFolders Access"
        Exit Sub
Err_:
        ' Nxt resumes after the failing statement, Same leaves the handler, and Exi ends the
        ' program at once through End.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End

        End Select
    End Sub

    Private Sub frmsettings_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        On Error GoTo Err_
        Dim graphicsObj As Graphics
        Dim i As Integer
        Dim Col As Color
        graphicsObj = Me.CreateGraphics
        ' 2 Di Pixel, 1 Linea,  255-i Colore chiaro
        For i = 0 To 255
            ' Each step darkens red and green by one and shortens the line by one pixel at each
            ' end. At i = 0 the line is white and runs from x 0 to 500; at i = 255 it is pure blue
            ' (0,0,255). Narrower lines are drawn over wider ones, so the band is deepest blue at
            ' its centre and fades toward both ends.
            Col = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(Col)
                ' Rows 47 and 48 together make the band two pixels tall.
                graphicsObj.DrawLine(P, i, 48, 500 - i, 48)
                graphicsObj.DrawLine(P, i, 47, 500 - i, 47)
            End Using
        Next

        For i = 0 To 255
            Col = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(Col)
                ' The same gradient is drawn again as a second band, at rows 342 and 343.
                graphicsObj.DrawLine(P, i, 343, 500 - i, 343)
                graphicsObj.DrawLine(P, i, 342, 500 - i, 342)
            End Using
        Next
        ' The Graphics comes from CreateGraphics rather than the paint event's own object, so it
        ' is disposed here.
        graphicsObj.Dispose()

        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub
    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click
        On Error GoTo Err_
        Dim Msg As String
        Msg = "Do you really want exit?"
        ' The English text above is overwritten by the localized message.
        Msg = Languages.Installer.General.CloseMsg(Variables.Lang)
        ' Answering Yes stops the whole program through End instead of closing the form.
        If MsgBox(Msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            End
        End If
        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub

    Private Sub cmdback_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdback.Click
        On Error GoTo Err_
        ' The language form is shown before this form closes.
        frmLanguage.Show()
        frmLanguage.BringToFront()
        Me.Close()
        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub
    Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBrowse.Click
        On Error GoTo Err_
        ' On Cancel the current path in txtpath is kept.
        If Folder.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        txtpath.Text = Folder.SelectedPath
        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub

    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click
        On Error GoTo Err_
        ' All choices are copied into the shared Variables before the next form is shown.
        Variables.AllProg = chkallprograms.Checked
        Variables.Desktop = chkdesktop.Checked
        Variables.Path = txtpath.Text
        ' The combo sets the language of the installed program (ProgLang); the installer's own
        ' language stays in Variables.Lang.
        Variables.ProgLang = cmblang.SelectedIndex
        Variables.Uninstall = chkUninstall.Checked
        Variables.UpDate = chkupdate.Checked
        Variables.AllProgPath = txtallprogpath.Text
        Variables.Psexec = chkpsexec.Checked

        ' An unticked Update opens frminstall, and this also happens when Uninstall is ticked.
        If chkupdate.Checked = False Then
            frminstall.Show()
            frminstall.BringToFront()
        Else
            frmupdate.Show()
            frmupdate.BringToFront()
        End If
        Me.Close()
        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub
    Private Sub chkUninstall_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUninstall.CheckedChanged
        On Error GoTo Err_
        ' Ticking Uninstall also disables chkupdate, so the two modes cannot both be chosen.
        ' Unticking it enables every option again.
        If chkUninstall.Checked = False Then
            cmblang.Enabled = True
            txtpath.Enabled = True
            cmdBrowse.Enabled = True
            chkallprograms.Enabled = True
            chkdesktop.Enabled = True
            chkupdate.Enabled = True
            txtallprogpath.Enabled = True
            chkpsexec.Enabled = True
        Else
            cmblang.Enabled = False
            txtpath.Enabled = False
            cmdBrowse.Enabled = False
            chkallprograms.Enabled = False
            chkdesktop.Enabled = False
            chkupdate.Enabled = False
            txtallprogpath.Enabled = False
            chkpsexec.Enabled = False
        End If


        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub

    Private Sub chkupdate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkupdate.CheckedChanged
        On Error GoTo Err_
        ' This mirrors the Uninstall handler: ticking Update also disables chkUninstall.
        If chkupdate.Checked = False Then
            cmblang.Enabled = True
            txtpath.Enabled = True
            cmdBrowse.Enabled = True
            chkallprograms.Enabled = True
            chkdesktop.Enabled = True
            chkUninstall.Enabled = True
            txtallprogpath.Enabled = True
            chkpsexec.Enabled = True
        Else
            cmblang.Enabled = False
            txtpath.Enabled = False
            cmdBrowse.Enabled = False
            chkallprograms.Enabled = False
            chkdesktop.Enabled = False
            chkUninstall.Enabled = False
            txtallprogpath.Enabled = False
            chkpsexec.Enabled = False
        End If

        Exit Sub
Err_:
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                End


        End Select
    End Sub

End Class

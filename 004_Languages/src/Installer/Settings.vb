' Relabels the installer's settings form in English (ID 0) or Italian (ID 1). It covers the title,
' heading, language prompt, navigation and browse buttons, and the shortcut, uninstall, update and
' Psexec check boxes. Any other ID leaves the form untouched.
Namespace Installer

Public Module Settings

    ''' <summary>
    ''' Lookups search only top-level controls and take the first match, so if a control is moved
    ''' into a container or renamed, the (0) index throws.
    ''' </summary>
    Public Sub InterfaceTexts(ByRef Form As Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0
                Form.Text = "Files & Folders Access - Settings"
                ' The label doubles the ampersand because a label treats a single & as a mnemonic
                ' prefix and would hide it. The title bar set on the line above shows & literally.
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Settings"
                Form.Controls.Find("Label1", False)(0).Text = "Select a language for the program:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Next ->"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Back"
                Form.Controls.Find("cmdclose", False)(0).Text = "Close"
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Browse"
                Form.Controls.Find("chkallprograms", False)(0).Text = "Add All Programs shortcut"
                Form.Controls.Find("chkdesktop", False)(0).Text = "Add Desktop shortcut"
                Form.Controls.Find("chkUninstall", False)(0).Text = "Uninstall"
                Form.Controls.Find("chkupdate", False)(0).Text = "UpDate"
                Form.Controls.Find("chkpsexec", False)(0).Text = "Include Psexec.exe"
            Case 1
                Form.Text = "Files & Folders Access - Impostazioni"
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Impostazioni"
                Form.Controls.Find("Label1", False)(0).Text = "Scegli una lingua per il programma:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Continua ->"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Indietro"
                Form.Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Sfoglia"
                Form.Controls.Find("chkallprograms", False)(0).Text = "Aggiungi collegamento in tutti i programmi"
                Form.Controls.Find("chkdesktop", False)(0).Text = "Aggiungi collegamento sul Desktop"
                Form.Controls.Find("chkUninstall", False)(0).Text = "Disinstalla"
                Form.Controls.Find("chkupdate", False)(0).Text = "Aggiorna"
                Form.Controls.Find("chkpsexec", False)(0).Text = "Icludi Psexec.exe"
        End Select
    End Sub
End Module
End Namespace

' Relabels the installer's update form for language 0 (English) or 1 (Italian). It covers the
' title, heading, language and path labels, the start, back and close buttons, and the list, users
' and Psexec check boxes; other IDs change nothing.
Namespace Installer.Update

Public Module frmUpdate

    ''' <summary>
    ''' Every name passed to Controls.Find must exist as a direct child of the form; otherwise
    ''' indexing the empty result with (0) throws before the remaining controls are updated.
    ''' </summary>
    Public Sub InterfaceTexts(ByRef Form As Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0
                Form.Text = "Files & Folders Access - Update"
                ' The ampersand is doubled so the label shows one & instead of underlining the
                ' next character.
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Update"
                Form.Controls.Find("Label1", False)(0).Text = "Select a language for the program:"
                Form.Controls.Find("Label3", False)(0).Text = "Program's Path:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Start"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Back"
                Form.Controls.Find("cmdclose", False)(0).Text = "Close"
                Form.Controls.Find("chklist", False)(0).Text = "Update List"
                Form.Controls.Find("chkusers", False)(0).Text = "Update Users"
                Form.Controls.Find("chkpsexec", False)(0).Text = "Include Psexec.exe"
            Case 1
                Form.Text = "Files & Folders Access - Aggiorna"
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Aggiorna"
                Form.Controls.Find("Label1", False)(0).Text = "Seleziona lingua del programma:"
                Form.Controls.Find("Label3", False)(0).Text = "Percorso::"
                Form.Controls.Find("cmdnext", False)(0).Text = "Avvia"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Indietro"
                Form.Controls.Find("cmdclose", False)(0).Text = "Esci"
                Form.Controls.Find("chklist", False)(0).Text = "Aggiorna Lista"
                Form.Controls.Find("chkusers", False)(0).Text = "Aggiorna Utenti"
                Form.Controls.Find("chkpsexec", False)(0).Text = "Includi Psexec.exe"
        End Select
    End Sub

End Module

End Namespace

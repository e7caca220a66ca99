' Puts the settings window into the chosen language by looking up each control by name and
' overwriting its Text, together with the form caption. Nothing is read back or stored, and both
' branches set the same controls, so calling again with the other ID replaces every text set here.
Namespace FilesAndFoldersAccess.Settings
    ''' <summary>
    ''' Sets the texts of the settings window (File › Settings) for LangID 0 or 1; other IDs change
    ''' nothing.
    ''' </summary>
    Public Module frmSettings
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            ' Case 0 and Case 1 must name the same controls: if a control is renamed in the
            ' designer but only one branch is updated, that language fails while the other still
            ' works.
            Select Case LangID
                Case 0
                    With Form
                        .Text = "Settings"
                        ' Controls.Find with False searches only the form's direct children, and
                        ' (0) on an empty result raises IndexOutOfRangeException, so each named
                        ' control must sit directly on the form, not inside a panel or group box.
                        .Controls.Find("Label1", False)(0).Text = "Language:"
                        .Controls.Find("chkloginview", False)(0).Text = "Show the users' names in the log-in window"
                        .Controls.Find("chkchangeuser", False)(0).Text = "Choose the Windows user at start"
                        .Controls.Find("chksavelog", False)(0).Text = "Save the log to:"
                        .Controls.Find("cmdbrowse", False)(0).Text = "Browse"
                        .Controls.Find("cmdbig", False)(0).Text = "BUILTIN Groups"
                        .Controls.Find("cmdsave", False)(0).Text = "Save"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                    End With
                Case 1
                    With Form
                        .Text = "Impostazioni"
                        .Controls.Find("Label1", False)(0).Text = "Lingua:"
                        .Controls.Find("chkloginview", False)(0).Text = "Mostra i nomi degli utenti nella finestra di log-in"
                        .Controls.Find("chkchangeuser", False)(0).Text = "Scegli l'utente di Windows all'avvio"
                        .Controls.Find("chksavelog", False)(0).Text = "Salva il log in:"
                        .Controls.Find("cmdbrowse", False)(0).Text = "Sfoglia"
                        .Controls.Find("cmdbig", False)(0).Text = "Gruppi BUILTIN"
                        .Controls.Find("cmdsave", False)(0).Text = "Salva"
                        .Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                    End With
            End Select
        End Sub
    End Module
End Namespace

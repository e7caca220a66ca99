' Puts the log-in information window into the chosen language: it sets the caption, three labels
' and the close button, then rebuilds the rights check list from a fixed array of names. Check
' marks are not part of this sub, so the list's content changes while the check state is left to
' the caller.
Namespace FilesAndFoldersAccess.UserInfo
    ''' <summary>
    ''' Sets the texts of the log-in information window for LangID 0 or 1 and lists the names of the
    ''' rights; other IDs change nothing.
    ''' </summary>
    Public Module frmUserInfo
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    With Form
                        .Text = "LogIn information"
                        ' Label1 to Label3 and cmdclose are looked up among the form's direct
                        ' children only, and a missing name makes (0) raise
                        ' IndexOutOfRangeException.
                        .Controls.Find("Label1", False)(0).Text = "User:"
                        .Controls.Find("Label2", False)(0).Text = "Level:"
                        .Controls.Find("Label3", False)(0).Text = "Rights:"
                        .Controls.Find("cmdclose", False)(0).Text = "Close"
                        'RIGHTS (in the order of the fields of a user)
                        CType(.Controls.Find("lstrights", False)(0), CheckedListBox).Items.Clear()
                        ' Clear, just above, drops the items together with their check marks, and
                        ' AddRange adds the 17 names unchecked. The rights must therefore be
                        ' checked after this sub returns; checks set before it are lost.
                        CType(.Controls.Find("lstrights", False)(0), CheckedListBox).Items.AddRange(New String() { _
                            "Load list", _
                            "Save list", _
                            "Add files and folders", _
                            "Remove files and folders", _
                            "See ACL", _
                            "Edit ACL", _
                            "Auto Log-In", _
                            "Load users", _
                            "Save users", _
                            "Change other users files\folders", _
                            "Can authenticate as system", _
                            "Can see the Windows users", _
                            "Can change the Windows user", _
                            "Can use the Sid Manager", _
                            "Can print the list", _
                            "Can print ACL", _
                            "Can change the settings"})
                    End With
                Case 1
                    With Form
                        .Text = "Informazioni sul login"
                        .Controls.Find("Label1", False)(0).Text = "Utente:"
                        .Controls.Find("Label2", False)(0).Text = "Livello:"
                        .Controls.Find("Label3", False)(0).Text = "Diritti:"
                        .Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                        'RIGHTS (in the order of the fields of a user)
                        CType(.Controls.Find("lstrights", False)(0), CheckedListBox).Items.Clear()
                        ' The Italian names are the same 17, in the same order as in Case 0, so a
                        ' right's index in the list does not depend on the language. Inserting a
                        ' right in one branch only would shift every later index in that language.
                        CType(.Controls.Find("lstrights", False)(0), CheckedListBox).Items.AddRange(New String() { _
                            "Carica lista", _
                            "Salva lista", _
                            "Aggiungi file e cartelle", _
                            "Rimuovi file e cartelle", _
                            "Visualizza ACL", _
                            "Modifica ACL", _
                            "Auto Log-In", _
                            "Carica utenti", _
                            "Salva utenti", _
                            "Cambia file e cartelle di altri utenti", _
                            "Può autenticarsi come system", _
                            "Può vedere gli utenti di Windows", _
                            "Può cambiare l'utente di Windows", _
                            "Può usare il Gestore Sid", _
                            "Può stampare la lista", _
                            "Può stampare le ACL", _
                            "Può cambiare le impostazioni"})
                    End With
            End Select
        End Sub
    End Module
End Namespace

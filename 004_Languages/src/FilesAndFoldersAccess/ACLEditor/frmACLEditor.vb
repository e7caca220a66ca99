' Localizes the ACL editor form in place: InterfaceTexts looks up each control by name among the
' form's direct children and writes its caption for the chosen language ID. It returns nothing and
' keeps no state. Captions change only when it is called, so it must run after the form's controls
' exist. Form is passed ByRef but never reassigned, so the caller's variable still points at the
' same form afterwards.
Namespace FilesAndFoldersAccess.ACLEditor
    ''' <summary>
    ''' Sets the ACL editor's texts for LangID 0 (English) or 1 (Italian). Any other ID leaves them
    ''' unchanged.
    ''' </summary>
    Public Module frmACLEditor
        ''' <summary>
        ''' Set te ACL Editor form tailored to the selected language.
        ''' </summary>
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            ' Both branches write the same controls: the title, four columns, three labels and
            ' eight buttons. Switching between 0 and 1 therefore replaces every caption. A control
            ' added to one branch only would keep whichever language was set last.
            Select Case LangID
                Case 0
                    With Form
                        'FORM
                        .Text = "Access Control List"
                        'LISTVIEW
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(0).Text = "Event"
                        ' Columns are indexed by position, so lstrules must have at least four
                        ' columns in this order. If lstrules is missing, Find returns an empty
                        ' array and (0) throws. If it is not a ListView, CType throws
                        ' InvalidCastException.
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(1).Text = "Access Type"
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(2).Text = "Event ID"
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(3).Text = "User"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Name:"
                        .Controls.Find("Label2", False)(0).Text = "Path:"
                        .Controls.Find("Label3", False)(0).Text = "Owner:"
                        'BUTTONS
                        .Controls.Find("cmdchange", False)(0).Text = "Change"
                        ' The assignments run top to bottom with no error handling. If any lookup
                        ' here throws, the captions already set stay changed and the rest keep
                        ' their old text.
                        .Controls.Find("cmdadd", False)(0).Text = "Add rule"
                        .Controls.Find("cmdedit", False)(0).Text = "Edit rule"
                        .Controls.Find("cmdremove", False)(0).Text = "Delete rule"
                        .Controls.Find("cmdsave", False)(0).Text = "Save"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                        .Controls.Find("cmdimport", False)(0).Text = "Import"
                        .Controls.Find("cmdexport", False)(0).Text = "Export"
                    End With
                Case 1
                    With Form
                        'FORM
                        .Text = "Lista Controllo Accesso"
                        'LISTVIEW
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(0).Text = "Evento"
                        ' Column positions match the English branch, so position 2 holds the event
                        ' ID in both languages.
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(1).Text = "Tipo di accesso"
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(2).Text = "ID evento"
                        CType(.Controls.Find("lstrules", False)(0), ListView).Columns(3).Text = "Utente"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Nome:"
                        .Controls.Find("Label2", False)(0).Text = "Percorso:"
                        .Controls.Find("Label3", False)(0).Text = "Proprietario:"
                        'BUTTONS
                        .Controls.Find("cmdchange", False)(0).Text = "Cambia"
                        .Controls.Find("cmdadd", False)(0).Text = "Aggungi regola"
                        .Controls.Find("cmdedit", False)(0).Text = "Modifica regola"
                        .Controls.Find("cmdremove", False)(0).Text = "Elimina regola"
                        .Controls.Find("cmdsave", False)(0).Text = "Salva"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancella"
                        .Controls.Find("cmdimport", False)(0).Text = "Importa"
                        .Controls.Find("cmdexport", False)(0).Text = "Esporta"
                    End With
            End Select
        End Sub
    End Module
End Namespace

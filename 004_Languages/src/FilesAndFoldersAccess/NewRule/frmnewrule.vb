' Relabels the new-rule form's title, event label, save and close buttons and the Everyone check
' box in English (LangID 0) or Italian (1), finding each by name among the form's direct children.
Namespace FilesAndFoldersAccess.NewRule
    Public Module frmnewrule
        ''' <summary>
        ''' Set te NewRule form tailored to the selected language.
        ''' </summary>
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            ' Any other LangID falls through without changing any text. A control name that is not
            ' found makes the (0) index throw IndexOutOfRangeException.
            Select Case LangID
                Case 0
                    With Form
                        'FORM
                        .Text = "New Rule"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Event:"
                        'BUTTONS
                        .Controls.Find("cmdsave", False)(0).Text = "Save"
                        .Controls.Find("cmdclose", False)(0).Text = "Close"
                        ' A doubled quote inside a VB string gives one literal quote, so the check
                        ' box reads: Add like "Everyone" user.
                        .Controls.Find("chkeveryone", False)(0).Text = "Add like ""Everyone"" user"
                    End With
                Case 1
                    With Form
                        'FORM
                        .Text = "Nuova regola"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Evento:"
                        'BUTTONS
                        .Controls.Find("cmdsave", False)(0).Text = "Salva"
                        .Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                        .Controls.Find("chkeveryone", False)(0).Text = "Aggiungi come utente ""Everyone"""
                    End With
            End Select
        End Sub
    End Module
End Namespace

Namespace FilesAndFoldersAccess.ConfirmPWD
    ''' <summary>
    ''' Sets the password-confirmation form's texts for LangID 0 or 1; other IDs change nothing.
    ''' Label1 and cmdconfirm must be direct children of the form, or Find(...)(0) throws.
    ''' </summary>
    Public Module frmConfirmPWD
        ''' <summary>
        ''' Set te ConfirmPWD form tailored to the selected language.
        ''' </summary>
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    With Form
                        'FORM
                        .Text = "Confirm password"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Write again the password here:"
                        'BUTTONS
                        .Controls.Find("cmdconfirm", False)(0).Text = "Confirm"
                    End With
                Case 1
                    With Form
                        'FORM
                        .Text = "Conferma Password"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Inserisci nuovamente la password qui:"
                        'BUTTONS
                        .Controls.Find("cmdconfirm", False)(0).Text = "Conferma"
                    End With
            End Select
        End Sub
    End Module
End Namespace

' Relabels the log-in form's title, two labels and two buttons in English (LangID 0) or Italian
' (1), looking up each control by name.
Namespace FilesAndFoldersAccess.LogIn
    Public Module frmLogIn
        ''' <summary>
        ''' Set te LogIn form tailored to the selected language.
        ''' </summary>
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            ' Any other LangID leaves the designer texts as they are; unlike the message functions
            ' there is no English fallback here.
            Select Case LangID
                Case 0
                    With Form
                        'FORM
                        .Text = "Log-In"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Username"
                        ' Controls.Find with False searches only the form's direct children, so
                        ' each control must sit on the form itself; a missing name gives an empty
                        ' array, and (0) then throws IndexOutOfRangeException.
                        .Controls.Find("Label2", False)(0).Text = "Password"
                        'BUTTONS
                        .Controls.Find("cmdlog", False)(0).Text = "LogIn"
                        .Controls.Find("cmdclose", False)(0).Text = "Close"
                    End With
                ' Only the username label and the close button differ from English; the title, the
                ' password label and the log-in button keep the same text.
                Case 1
                    With Form
                        'FORM
                        .Text = "Log-In"
                        'LABELS
                        .Controls.Find("Label1", False)(0).Text = "Nome utente"
                        .Controls.Find("Label2", False)(0).Text = "Password"
                        'BUTTONS
                        .Controls.Find("cmdlog", False)(0).Text = "LogIn"
                        .Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                    End With
            End Select
        End Sub
    End Module
End Namespace

' Puts the Sid Manager's user data window into the chosen language by looking up each control by
' name and overwriting its Text, together with the form caption. Both branches set every control,
' including those whose texts are the same in both languages, so switching IDs replaces all of
' them.
Namespace FilesAndFoldersAccess.Userdata
    ''' <summary>
    ''' Sets the texts of the user data window of the Sid Manager for LangID 0 or 1; other IDs change
    ''' nothing.
    ''' </summary>
    Public Module frmUserdata
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    With Form
                        .Text = "User data"
                        .Controls.Find("Label1", False)(0).Text = "Name: "
                        .Controls.Find("Label2", False)(0).Text = "Description:"
                        .Controls.Find("Label3", False)(0).Text = "Group:"
                        .Controls.Find("Label4", False)(0).Text = "Sid:"
                        ' If cmdload, or any other name here, sits inside a container rather than
                        ' directly on the form, Find with False returns an empty array, and (0)
                        ' raises IndexOutOfRangeException.
                        .Controls.Find("cmdload", False)(0).Text = "Load Sid"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                    End With
                Case 1
                    With Form
                        .Text = "Dati utente"
                        .Controls.Find("Label1", False)(0).Text = "Nome: "
                        .Controls.Find("Label2", False)(0).Text = "Descrizione:"
                        .Controls.Find("Label3", False)(0).Text = "Gruppo:"
                        .Controls.Find("Label4", False)(0).Text = "Sid:"
                        .Controls.Find("cmdload", False)(0).Text = "Carica Sid"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                    End With
            End Select
        End Sub
    End Module
End Namespace

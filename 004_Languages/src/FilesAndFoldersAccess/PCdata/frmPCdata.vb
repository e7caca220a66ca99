Namespace FilesAndFoldersAccess.PCdata
    ''' <summary>
    ''' Sets the texts of the PC data window of the Sid Manager for LangID 0 or 1; other IDs change
    ''' nothing.
    ''' </summary>
    Public Module frmPCdata
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    With Form
                        .Text = "PC Info"
                        .Controls.Find("Label1", False)(0).Text = "Name: "
                        .Controls.Find("Label2", False)(0).Text = "Description:"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                    End With
                Case 1
                    With Form
                        .Text = "Informazioni PC"
                        .Controls.Find("Label1", False)(0).Text = "Nome: "
                        .Controls.Find("Label2", False)(0).Text = "Descrizione:"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                    End With
            End Select
        End Sub
    End Module
End Namespace

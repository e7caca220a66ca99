Namespace FilesAndFoldersAccess.Itemselect
    ''' <summary>
    ''' Sets the texts of the window that picks a list item for LangID 0 or 1; other IDs change nothing.
    ''' </summary>
    Public Module frmitem
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    With Form
                        .Text = "Select an item"
                        .Controls.Find("Label1", False)(0).Text = "Select a file or a folder:"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                    End With
                Case 1
                    With Form
                        .Text = "Seleziona un elemento"
                        .Controls.Find("Label1", False)(0).Text = "Seleziona un file o una cartella:"
                        .Controls.Find("cmdok", False)(0).Text = "Ok"
                        .Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                    End With
            End Select
        End Sub
    End Module
End Namespace

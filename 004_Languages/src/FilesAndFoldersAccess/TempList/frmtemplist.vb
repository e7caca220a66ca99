Namespace FilesAndFoldersAccess.TempList
''' <summary>
''' Sets the captions of the temp-list form. Find is called with False, so every named control must
''' be a direct child of the form, not nested in a container.
''' </summary>
Public Module frmtemplist
#Region "Interface Texts"
    ''' <summary>
    ''' Automatically load the language for the interface texts
    ''' </summary>
    ''' <param name="Form">The form object</param>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <remarks></remarks>
    Public Sub InterfaceTexts(ByRef Form As System.Windows.Forms.Form, ByVal LangID As Integer)
        ' There is no Case Else here, so an ID other than 0 or 1 leaves every caption as it was.
        Select Case LangID
            Case 0 '--- English ---
                'Set the form text 
                Form.Text = "Save a temp list"
                'Load the Interface texts
                Form.Controls.Find("Label1", False)(0).Text = "Files:"
                ' Find returns an empty array when no control has this name. Indexing it with 0
                ' then throws IndexOutOfRangeException.
                Form.Controls.Find("Label2", False)(0).Text = "Folders:"
                Form.Controls.Find("cmdsave", False)(0).Text = "Save"
                Form.Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                Form.Controls.Find("chkdelete", False)(0).Text = "Delete exported items"
            Case 1 '--- Italiano ---
                'Set the form text 
                Form.Text = "Salva una lista temporanea"
                'Load the Interface texts
                Form.Controls.Find("Label1", False)(0).Text = "File:"
                Form.Controls.Find("Label2", False)(0).Text = "Cartella:"
                Form.Controls.Find("cmdsave", False)(0).Text = "Salva"
                Form.Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                Form.Controls.Find("chkdelete", False)(0).Text = "Cancella elementi esportati"
        End Select
    End Sub
#End Region
End Module
End Namespace

Namespace FilesAndFoldersAccess.BUILTINGroups
''' <summary>
''' Only the title and two buttons are translated. cmdsave and cmdclose must sit directly on the
''' form.
''' </summary>
Public Module frmBIG
#Region "Interface Texts"
    ''' <summary>
    ''' Automatically load the language for the interface texts
    ''' </summary>
    ''' <param name="Form">The form object</param>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <remarks></remarks>
    Public Sub InterfaceTexts(ByRef Form As System.Windows.Forms.Form, ByVal LangID As Integer)
        ' Unlike the message functions, this Select has no Case Else, so unknown IDs change
        ' nothing.
        Select Case LangID
            Case 0 '--- English ---
                'Set the form text
                Form.Text = "Settings"
                'Load the Interface texts
                Form.Controls.Find("cmdsave", False)(0).Text = "Save"
                Form.Controls.Find("cmdclose", False)(0).Text = "Close"
            Case 1 '--- Italiano ---
                'Set the form text
                Form.Text = "Impostazioni"
                'Load the Interface texts
                Form.Controls.Find("cmdsave", False)(0).Text = "Salva"
                Form.Controls.Find("cmdclose", False)(0).Text = "Chiudi"
        End Select
    End Sub
#End Region
End Module
End Namespace

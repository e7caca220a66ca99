' Writes English or Italian captions onto the language editor's form by finding each control by
' name and setting its Text. The form title is the same in both languages, and a LangID other than
' 0 or 1 matches no branch and changes nothing.
Namespace LanguageEditor.Main
Public Module frmMain
#Region "Interface Texts"
    ''' <summary>
    ''' Automatically load the language for the interface texts
    ''' </summary>
    ''' <param name="Form">The form object</param>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <remarks></remarks>
    Public Sub InterfaceTexts(ByRef Form As System.Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0 '--- English ---
                'Set the form text
                Form.Text = "Language Editor"
                'Load the Interface texts
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Browse"
                ' With False, Find looks only at the form's direct children, so Label2 and
                ' groupBox1 must sit on the form itself; a missing one makes (0) throw.
                Form.Controls.Find("Label2", False)(0).Text = "Language library's modules path:"
                Form.Controls.Find("groupBox1", False)(0).Text = "Module details:"
                ' From here the search passes True, so a control is found at any depth, for
                ' example inside groupBox1; if several share a name, (0) takes the first one
                ' returned. Find compares names without regard to case, so label1 here and Label2
                ' above differ only by number.
                Form.Controls.Find("label1", True)(0).Text = "Number of languages:"
                Form.Controls.Find("label3", True)(0).Text = "Languages:"
                Form.Controls.Find("cmdshow", True)(0).Text = "Show language"
                Form.Controls.Find("cmdnew", True)(0).Text = "Add new language"
                Form.Controls.Find("cmdedit", True)(0).Text = "Edit language"
                Form.Controls.Find("cmddelete", True)(0).Text = "Delete language"
                Form.Controls.Find("cmdexport", True)(0).Text = "Export language to a file"
                Form.Controls.Find("cmdimport", True)(0).Text = "Import language from a file"
                Form.Controls.Find("cmdclear", True)(0).Text = "Clear"
                Form.Controls.Find("chkpartialloading", True)(0).Text = "Partial loading of the data"
            ' Must name the same controls with the same search depth as the English branch; a name
            ' dropped here leaves that control with its earlier text when Italian is chosen.
            Case 1 '--- Italiano ---
                'Set the form text
                Form.Text = "Language Editor"
                'Load the Interface texts
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Sfoglia"
                Form.Controls.Find("Label2", False)(0).Text = "Percorso moduli della libreria delle lingue:"
                Form.Controls.Find("groupBox1", False)(0).Text = "Dettagli modulo:"
                Form.Controls.Find("label1", True)(0).Text = "Numero di lingue:"
                Form.Controls.Find("label3", True)(0).Text = "Lingue:"
                Form.Controls.Find("cmdshow", True)(0).Text = "Mostra lingua"
                Form.Controls.Find("cmdnew", True)(0).Text = "Aggiungi lingua"
                Form.Controls.Find("cmdedit", True)(0).Text = "Modifica lingua"
                Form.Controls.Find("cmddelete", True)(0).Text = "Cancella lingua"
                Form.Controls.Find("cmdexport", True)(0).Text = "Esporta lingua su file"
                Form.Controls.Find("cmdimport", True)(0).Text = "Importa lingua da file"
                Form.Controls.Find("cmdclear", True)(0).Text = "Pulisci"
                Form.Controls.Find("chkpartialloading", True)(0).Text = "Caricamento parziale dei dati"
        End Select
    End Sub
#End Region
End Module
End Namespace

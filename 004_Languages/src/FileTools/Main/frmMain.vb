' Sets the visible texts of a form to English or Italian by finding its controls by name and
' writing each caption, then relabels a caller-supplied array of menu items. The form's controls
' and the menu items are changed in place. A control name missing from the form's top level, or a
' menu array shorter than thirteen items, makes the call throw partway through, leaving the texts
' set before that point already changed.
Namespace FileTools.Main
Public Module frmMain
#Region "Interface Texts"
    ''' <summary>
    ''' Automatically load the language for the interface texts
    ''' </summary>
    ''' <param name="Form">The form object</param>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <remarks></remarks>
    Public Sub InterfaceTexts(ByRef Form As System.Windows.Forms.Form, ByVal LangID As Integer, ByRef UpdateMenus As System.Windows.Forms.ToolStripMenuItem())
        ' Only 0 and 1 have a branch and there is no Case Else, so any other LangID leaves every
        ' text unchanged instead of falling back to English.
        Select Case LangID
            Case 0 '--- English ---
                'Set the form text (PRELOADED FROM THE SHELL!!!)
                Form.Text = "FileTools"
                'Load the Interface texts
                CType(Form.Controls.Find("lstnotes", False)(0), System.Windows.Forms.ListView).Columns(0).Text = "Event"
                ' Controls.Find with False searches only the form's direct children and returns an
                ' array; indexing (0) throws IndexOutOfRangeException when no such control is
                ' there.
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Browse"
                Form.Controls.Find("cmdnote", False)(0).Text = "Notes"
                Form.Controls.Find("cmdclear", False)(0).Text = "Clear"
                Form.Controls.Find("cmdinfo", False)(0).Text = "Information"
                Form.Controls.Find("cmddetails", False)(0).Text = "Details"
                Form.Controls.Find("cmdcheck", False)(0).Text = "Check"
                Form.Controls.Find("cmdfull", False)(0).Text = "Full test"
                Form.Controls.Find("cmdcreatebackup", False)(0).Text = "Create a backup file"
                Form.Controls.Find("cmdunpackbackup", False)(0).Text = "Unpack a backup file"
                Form.Controls.Find("cmdupdate", False)(0).Text = "Convert"
                ' Indices 0 through 12 are written, so UpdateMenus must hold at least 13 items;
                ' any further items keep their texts.
                UpdateMenus(0).Text = "Items list"
                UpdateMenus(1).Text = "Users list"
                UpdateMenus(2).Text = "Library"
                ' Labels repeat: indices 3–6 and 7–10 get the same four version texts and 11–12
                ' get the first two, so each index must match the menu the caller placed at that
                ' position.
                UpdateMenus(3).Text = "Version 1.0"
                UpdateMenus(4).Text = "Version 1.1"
                UpdateMenus(5).Text = "Version 1.2"
                UpdateMenus(6).Text = "Version 2.0"
                UpdateMenus(7).Text = "Version 1.0"
                UpdateMenus(8).Text = "Version 1.1"
                UpdateMenus(9).Text = "Version 1.2"
                UpdateMenus(10).Text = "Version 2.0"
                UpdateMenus(11).Text = "Version 1.0"
                UpdateMenus(12).Text = "Version 1.1"
            ' Mirrors the English branch line for line; an item added to only one branch keeps its
            ' earlier text in the other language.
            Case 1 '--- Italiano ---
                'Set the form text (PRELOADED FROM THE SHELL!!!)
                Form.Text = "Strumenti per file"
                'Load the Interface texts
                CType(Form.Controls.Find("lstnotes", False)(0), System.Windows.Forms.ListView).Columns(0).Text = "Evento"
                Form.Controls.Find("cmdbrowse", False)(0).Text = "Sfoglia"
                Form.Controls.Find("cmdnote", False)(0).Text = "Note"
                Form.Controls.Find("cmdclear", False)(0).Text = "Pulisci"
                Form.Controls.Find("cmdinfo", False)(0).Text = "Informazioni"
                Form.Controls.Find("cmddetails", False)(0).Text = "Dettagli"
                Form.Controls.Find("cmdcheck", False)(0).Text = "Controlla"
                Form.Controls.Find("cmdfull", False)(0).Text = "Test completo"
                Form.Controls.Find("cmdcreatebackup", False)(0).Text = "Crea file di backup"
                Form.Controls.Find("cmdunpackbackup", False)(0).Text = "Spaccetta un file di backup"
                Form.Controls.Find("cmdupdate", False)(0).Text = "Converti"
                UpdateMenus(0).Text = "Lista elementi"
                UpdateMenus(1).Text = "Lista utenti"
                UpdateMenus(2).Text = "Libreria"
                UpdateMenus(3).Text = "Versione 1.0"
                UpdateMenus(4).Text = "Versione 1.1"
                UpdateMenus(5).Text = "Versione 1.2"
                UpdateMenus(6).Text = "Versione 2.0"
                UpdateMenus(7).Text = "Versione 1.0"
                UpdateMenus(8).Text = "Versione 1.1"
                UpdateMenus(9).Text = "Versione 1.2"
                UpdateMenus(10).Text = "Versione 2.0"
                UpdateMenus(11).Text = "Versione 1.0"
                UpdateMenus(12).Text = "Versione 1.1"
        End Select
    End Sub
#End Region
End Module
End Namespace

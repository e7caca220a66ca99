' Localizes the Windows users form in place for language ID 0 or 1. The routine writes the title,
' one label and seven buttons, looking each control up by name among the form's direct children.
' It keeps no state, so it only needs the controls to exist when called.
Namespace FilesAndFoldersAccess.WinUsers
   ''' <summary>
   ''' Sets the Windows-users form's texts for LangID 0 or 1. Other IDs change nothing.
   ''' </summary>
   Public Module frmWinUsers
       ''' <summary>
       ''' Set teWinUsers form tailored to the selected language.
       ''' </summary>
       ''' <param name="Form">Form to tailor.</param>
       ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
       Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
           ' Both branches set the same eight controls plus the title, so switching IDs replaces
           ' every caption. A name that matches no control makes (0) throw and leaves the
           ' remaining captions as they were.
           Select Case LangID
               Case 0
                   With Form
                       'FORM
                       .Text = "Windows Users"
                       'LABELS
                       .Controls.Find("Label1", False)(0).Text = "Windows users:"
                       'BUTTONS
                       .Controls.Find("cmdchange", False)(0).Text = "Change"
                       .Controls.Find("cmdclose", False)(0).Text = "Close"
                       .Controls.Find("cmdload", False)(0).Text = "Load Sid"
                       .Controls.Find("cmdexport", False)(0).Text = "Export Sid"
                       .Controls.Find("cmdmanageSid", False)(0).Text = "Sid Manager"
                       .Controls.Find("cmdUpdate", False)(0).Text = "Update"
                       .Controls.Find("cmdreset", False)(0).Text = "Reset"
                   End With
               ' Assignments follow the English order, so a missing button stops both branches at
               ' the same point.
               Case 1
                   With Form
                       'FORM
                       .Text = "Utenti di Windows"
                       'LABELS
                       .Controls.Find("Label1", False)(0).Text = "Utenti di Windows"
                       'BUTTONS
                       .Controls.Find("cmdchange", False)(0).Text = "Cambia"
                       ' Each string passed to Find must stay equal to the control's Name for the
                       ' caption to be set.
                       .Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                       .Controls.Find("cmdload", False)(0).Text = "Carica Sid"
                       .Controls.Find("cmdexport", False)(0).Text = "Esporta Sid"
                       .Controls.Find("cmdmanageSid", False)(0).Text = "Gestisgi Sid"
                       .Controls.Find("cmdUpdate", False)(0).Text = "Aggiorna"
                       .Controls.Find("cmdreset", False)(0).Text = "Reimposta"
                   End With
           End Select
       End Sub
    End Module
End Namespace

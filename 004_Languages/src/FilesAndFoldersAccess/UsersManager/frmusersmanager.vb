' Localizes the users-manager form in place by assigning a caption to each named control for the
' chosen language ID. The routine keeps no state and reads only the form's Controls collection and
' the ID. Calling it twice with the same ID gives the same result. Both branches write the same 26
' controls plus the form title, so a later call with the other ID overwrites every caption an
' earlier call set.
Namespace FilesAndFoldersAccess.UsersManager
    ''' <summary>
    ''' Sets the users-manager texts for LangID 0 or 1; any other ID leaves them unchanged. All
    ''' names are looked up among the form's direct children only, so moving a check box into a
    ''' group box makes Find(...)(0) throw.
    ''' </summary>
    Public Module frmusersmanager
        ''' <summary>
        ''' Set te UsersManager form tailored to the selected language.
        ''' </summary>
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            ' The branches mirror each other control for control. A control added to only one
            ' branch would keep whichever language was applied last.
            Select Case LangID
                Case 0
                    With Form
                        'FORM
                        .Text = "Users Manager"
                        'LABELS
                        .Controls.Find("lblname", False)(0).Text = "Name"
                        ' Label2 is matched by its designer name. If that name is changed in the
                        ' designer, Find returns an empty array and (0) throws
                        ' IndexOutOfRangeException, leaving the earlier captions already changed.
                        .Controls.Find("Label2", False)(0).Text = "Password"
                        'CHECKBOXS
                        .Controls.Find("chkloadlist", False)(0).Text = "Load list"
                        ' Find returns every direct child with the given name. If two children
                        ' share a name, only the first one in the collection gets the text.
                        .Controls.Find("chksavelist", False)(0).Text = "Save list"
                        .Controls.Find("chkadditems", False)(0).Text = "Add files and folders"
                        .Controls.Find("chkremoveitems", False)(0).Text = "Remove files and folders"
                        .Controls.Find("chkseeacl", False)(0).Text = "See ACL"
                        .Controls.Find("chkeditACL", False)(0).Text = "Edit ACL"
                        .Controls.Find("chkautologin", False)(0).Text = "Auto Log-In"
                        .Controls.Find("chkLoadUsers", False)(0).Text = "Load Users"
                        .Controls.Find("chksaveusers", False)(0).Text = "Save Users"
                        ' The backslash is plain text, since VB string literals have no escape
                        ' sequences.
                        .Controls.Find("chkchangeother", False)(0).Text = "Change other users files\folders"
                        'BUTTONS
                        .Controls.Find("cmdnew", False)(0).Text = "New"
                        ' cmdedit and cmdcancel also appear in the ACL editor's routine. Each
                        ' routine searches only the form it is given, so the same names on
                        ' different forms do not collide.
                        .Controls.Find("cmdedit", False)(0).Text = "Edit"
                        .Controls.Find("cmddelete", False)(0).Text = "Delete"
                        .Controls.Find("cmdapply", False)(0).Text = "Apply"
                        .Controls.Find("cmdcancel", False)(0).Text = "Cancel"
                        .Controls.Find("cmdclose", False)(0).Text = "Close"
                        ' The chk names after the buttons are set the same way. Only the Text
                        ' property is used, so the control type does not matter here.
                        .Controls.Find("chkras", False)(0).Text = "Can authenticate as system"
                        .Controls.Find("chkseewinusers", False)(0).Text = "Can see windows users"
                        .Controls.Find("chkchangewinuser", False)(0).Text = "Can change windows user"
                        .Controls.Find("chksidmanager", False)(0).Text = "Can use the Sid Manager"
                        .Controls.Find("chkprintlist", False)(0).Text = "Can print the list"
                        .Controls.Find("chkprintacl", False)(0).Text = "Can print ACL"
                        .Controls.Find("chksettings", False)(0).Text = "Can change the settings"
                        ' lbllevels is assigned last. When any earlier lookup throws, it is among
                        ' the captions left in the previous language.
                        .Controls.Find("lbllevels", False)(0).Text = "Heirarchical level:"
                    End With
                ' The Italian lookups run in the same order as the English ones, so a missing
                ' control makes both languages fail at the same point.
                Case 1
                    With Form
                        'FORM
                        .Text = "Users Manager"
                        'LABELS
                        .Controls.Find("lblname", False)(0).Text = "Nome"
                        ' The form title, Password and Auto Log-In read the same in both languages
                        ' but are still written here. That way this branch sets every caption
                        ' itself rather than relying on the English branch having run first.
                        .Controls.Find("Label2", False)(0).Text = "Password"
                        'CHECKBOXS
                        .Controls.Find("chkloadlist", False)(0).Text = "Carica lista"
                        .Controls.Find("chksavelist", False)(0).Text = "Salva lista"
                        .Controls.Find("chkadditems", False)(0).Text = "Aggiungi file e cartelle"
                        .Controls.Find("chkremoveitems", False)(0).Text = "Rimuovi file e cartelle"
                        .Controls.Find("chkseeacl", False)(0).Text = "Visualizza ACL"
                        .Controls.Find("chkeditACL", False)(0).Text = "Modifica ACL"
                        .Controls.Find("chkautologin", False)(0).Text = "Auto Log-In"
                        .Controls.Find("chkLoadUsers", False)(0).Text = "Carica utenti"
                        .Controls.Find("chksaveusers", False)(0).Text = "Salva utenti"
                        .Controls.Find("chkchangeother", False)(0).Text = "Cambia file e catrelle di altri utenti"
                        'BUTTONS
                        .Controls.Find("cmdnew", False)(0).Text = "Nuovo"
                        .Controls.Find("cmdedit", False)(0).Text = "Modifica"
                        .Controls.Find("cmddelete", False)(0).Text = "Cancella"
                        .Controls.Find("cmdapply", False)(0).Text = "Applica"
                        .Controls.Find("cmdcancel", False)(0).Text = "Annulla"
                        .Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                        .Controls.Find("chkras", False)(0).Text = "Autentica come system"
                        .Controls.Find("chkseewinusers", False)(0).Text = "Carica utenti windows"
                        .Controls.Find("chkchangewinuser", False)(0).Text = "Cambia utente windows"
                        .Controls.Find("chksidmanager", False)(0).Text = "Usa il gestore Sid"
                        .Controls.Find("chkprintlist", False)(0).Text = "Stampa lista"
                        .Controls.Find("chkprintacl", False)(0).Text = "Stampa ACL"
                        .Controls.Find("chksettings", False)(0).Text = "Cambia impostazioni"
                        ' With this last line the Italian pass has written all 26 controls. For
                        ' example, calling with 1 after 0 turns "Close" on cmdclose into "Chiudi"
                        ' and "Heirarchical level:" on lbllevels into "Livello gerarchico:".
                        .Controls.Find("lbllevels", False)(0).Text = "Livello gerarchico:"
                    End With
            End Select
        End Sub
    End Module
End Namespace

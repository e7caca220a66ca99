Namespace FilesAndFoldersAccess.Main
''' <summary>
''' Sets the main window's texts and opens the about and access-type windows for a language ID. Only
''' IDs 0 (English) and 1 (Italian) are handled. The Show methods fall back to English for any other
''' ID, while InterfaceTexts leaves the texts as they are.
''' </summary>
Public Module frmMain
    ''' <summary>
    ''' Set te main form tailored to the selected language.
    ''' </summary>
    ''' <param name="Form">Form to tailor.</param>
    ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
    Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
        ' There is no Case Else, so an unknown LangID changes nothing and the texts from the
        ' designer or the last call stay.
        Select Case LangID
            Case 0
                ' Each lookup takes the first match with (0). A renamed or missing control or menu
                ' item throws IndexOutOfRangeException, and the texts set before it stay in place.
                ' Names must match in both language branches.
                With Form
                    'FORM
                    .Text = "Files & Folders Access"
                    'LISTVIEW
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(0).Text = "Name"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(1).Text = "Path"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(2).Text = "Type"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(3).Text = "ACL Elements"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(4).Text = "Adder"
                    'MENU
                    .MainMenuStrip.Items.Find("FileToolStripMenuItem", True)(0).Text = "File"
                    .MainMenuStrip.Items.Find("ReloadListToolStripMenuItem", True)(0).Text = "Reload list"
                    .MainMenuStrip.Items.Find("AddATempListToolStripMenuItem", True)(0).Text = "Add a temp list"
                    .MainMenuStrip.Items.Find("SaveATempListToolStripMenuItem", True)(0).Text = "Save a temp list"
                    .MainMenuStrip.Items.Find("ExportListToolStripMenuItem", True)(0).Text = "Export list"
                    .MainMenuStrip.Items.Find("ImportListToolStripMenuItem", True)(0).Text = "Import list"
                    .MainMenuStrip.Items.Find("ViewLogToolStripMenuItem", True)(0).Text = "Show Log"
                    .MainMenuStrip.Items.Find("SaveLogToolStripMenuItem", True)(0).Text = "Save Log"
                    .MainMenuStrip.Items.Find("PrintlistToolStripMenuItem", True)(0).Text = "Print list"
                    .MainMenuStrip.Items.Find("PrintsettingsToolStripMenuItem", True)(0).Text = "Print settings"
                    .MainMenuStrip.Items.Find("ChangewithoutaddToolStripMenuItem", True)(0).Text = "Change without add"
                    ' FileToolStripMenuItem1 is a second item also labelled File. It is matched by
                    ' its own name, not by its text.
                    .MainMenuStrip.Items.Find("FileToolStripMenuItem1", True)(0).Text = "File"
                    .MainMenuStrip.Items.Find("FolderToolStripMenuItem", True)(0).Text = "Folder"
                    .MainMenuStrip.Items.Find("SettingsToolStripMenuItem", True)(0).Text = "Settings"
                    .MainMenuStrip.Items.Find("ExitToolStripMenuItem", True)(0).Text = "Exit"
                    .MainMenuStrip.Items.Find("EditToolStripMenuItem", True)(0).Text = "Edit"
                    .MainMenuStrip.Items.Find("AddfileToolStripMenuItem", True)(0).Text = "Add file"
                    .MainMenuStrip.Items.Find("AddfolderToolStripMenuItem", True)(0).Text = "Add folder"
                    .MainMenuStrip.Items.Find("RemoveToolStripMenuItem", True)(0).Text = "Remove"
                    .MainMenuStrip.Items.Find("ChangeaccessToolStripMenuItem", True)(0).Text = "Change access"
                    .MainMenuStrip.Items.Find("PrintACLToolStripMenuItem", True)(0).Text = "Print ACL"
                    .MainMenuStrip.Items.Find("OpenItemToolStripMenuItem", True)(0).Text = "Open item"
                    .MainMenuStrip.Items.Find("OpenItemPathToolStripMenuItem", True)(0).Text = "Open item path"
                    .MainMenuStrip.Items.Find("ChangePathToolStripMenuItem", True)(0).Text = "Change path"
                    .MainMenuStrip.Items.Find("UsersToolStripMenuItem", True)(0).Text = "Users"
                    .MainMenuStrip.Items.Find("SeeWindowsUserToolStripMenuItem", True)(0).Text = "See Windows Users"
                    .MainMenuStrip.Items.Find("LogInToolStripMenuItem", True)(0).Text = "Log-In"
                    .MainMenuStrip.Items.Find("LogOutToolStripMenuItem", True)(0).Text = "Log-Out"
                    .MainMenuStrip.Items.Find("ManageToolStripMenuItem", True)(0).Text = "Manage"
                    .MainMenuStrip.Items.Find("AuthenticateAsSystemToolStripMenuItem", True)(0).Text = "Authenticate as system"
                    .MainMenuStrip.Items.Find("AuthenticateAsSytemLastHopeToolStripMenuItem", True)(0).Text = "Authenticate as system(last hope)"
                    .MainMenuStrip.Items.Find("HelpToolStripMenuItem", True)(0).Text = "Help"
                    .MainMenuStrip.Items.Find("HelpToolStripMenuItem1", True)(0).Text = "Help"
                    .MainMenuStrip.Items.Find("LogInInformationToolStripMenuItem", True)(0).Text = "LogIn information"
                    ' In menu text a single & marks the access key, so && is needed to show one
                    ' literal ampersand. The form title does not treat & this way, so it keeps a
                    ' single &.
                    .MainMenuStrip.Items.Find("AboutFilesFoldersAccessToolStripMenuItem", True)(0).Text = "About Files&&Folders Access"
                    .MainMenuStrip.Items.Find("AccessesTypeToolStripMenuItem", True)(0).Text = "Accesses Types"
                    .MainMenuStrip.Items.Find("VisitTheHomePageToolStripMenuItem", True)(0).Text = "Visit The Home Page"
                    .MainMenuStrip.Items.Find("VisitTheOfficialForumToolStripMenuItem", True)(0).Text = "Visit the Official Forum"
                End With
            Case 1
                ' Same controls in the same order as the English branch; only the strings differ.
                With Form
                    'FORM
                    .Text = "Files & Folders Access"
                    'LISTVIEW
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(0).Text = "Nome"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(1).Text = "Percorso"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(2).Text = "Tipo"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(3).Text = "Elementi ACL"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(4).Text = "Proprietario"
                    'MENU
                    .MainMenuStrip.Items.Find("FileToolStripMenuItem", True)(0).Text = "File"
                    .MainMenuStrip.Items.Find("ReloadListToolStripMenuItem", True)(0).Text = "Aggiorna lista"
                    .MainMenuStrip.Items.Find("AddATempListToolStripMenuItem", True)(0).Text = "Aggiungi una lista temporanea"
                    .MainMenuStrip.Items.Find("SaveATempListToolStripMenuItem", True)(0).Text = "Salva una lista temporanea"
                    .MainMenuStrip.Items.Find("ExportListToolStripMenuItem", True)(0).Text = "Esporta lista"
                    .MainMenuStrip.Items.Find("ImportlistToolStripMenuItem", True)(0).Text = "Importa lista"
                    .MainMenuStrip.Items.Find("ViewLogToolStripMenuItem", True)(0).Text = "Visualizza Log"
                    .MainMenuStrip.Items.Find("SaveLogToolStripMenuItem", True)(0).Text = "Salva Log"
                    .MainMenuStrip.Items.Find("PrintlistToolStripMenuItem", True)(0).Text = "Stampa lista"
                    .MainMenuStrip.Items.Find("PrintsettingsToolStripMenuItem", True)(0).Text = "Imposta pagina"
                    .MainMenuStrip.Items.Find("ChangewithoutaddToolStripMenuItem", True)(0).Text = "Cambia senza aggiungere"
                    .MainMenuStrip.Items.Find("FileToolStripMenuItem1", True)(0).Text = "File"
                    .MainMenuStrip.Items.Find("FolderToolStripMenuItem", True)(0).Text = "Cartella"
                    .MainMenuStrip.Items.Find("SettingsToolStripMenuItem", True)(0).Text = "Impostazioni"
                    .MainMenuStrip.Items.Find("ExitToolStripMenuItem", True)(0).Text = "Esci"
                    .MainMenuStrip.Items.Find("EditToolStripMenuItem", True)(0).Text = "Modifica"
                    .MainMenuStrip.Items.Find("AddfileToolStripMenuItem", True)(0).Text = "Aggiungi file"
                    .MainMenuStrip.Items.Find("AddfolderToolStripMenuItem", True)(0).Text = "Aggiungi cartella"
                    .MainMenuStrip.Items.Find("RemoveToolStripMenuItem", True)(0).Text = "Rimuovi"
                    .MainMenuStrip.Items.Find("ChangeaccessToolStripMenuItem", True)(0).Text = "Cambia accesso"
                    .MainMenuStrip.Items.Find("PrintACLToolStripMenuItem", True)(0).Text = "Stampa ACL"
                    .MainMenuStrip.Items.Find("OpenItemToolStripMenuItem", True)(0).Text = "Apri elemento"
                    .MainMenuStrip.Items.Find("OpenItemPathToolStripMenuItem", True)(0).Text = "Apri percorso elemento"
                    .MainMenuStrip.Items.Find("ChangePathToolStripMenuItem", True)(0).Text = "Cambia percorso"
                    .MainMenuStrip.Items.Find("UsersToolStripMenuItem", True)(0).Text = "Utenti"
                    .MainMenuStrip.Items.Find("SeeWindowsUserToolStripMenuItem", True)(0).Text = "Guarda utenti Windows"
                    .MainMenuStrip.Items.Find("LogInToolStripMenuItem", True)(0).Text = "Log-In"
                    .MainMenuStrip.Items.Find("LogOutToolStripMenuItem", True)(0).Text = "Log-Out"
                    .MainMenuStrip.Items.Find("ManageToolStripMenuItem", True)(0).Text = "Gestisci"
                    .MainMenuStrip.Items.Find("AuthenticateAsSystemToolStripMenuItem", True)(0).Text = "Autentica come system"
                    .MainMenuStrip.Items.Find("AuthenticateAsSytemLastHopeToolStripMenuItem", True)(0).Text = "Autentica come system(ultima speranza)"
                    .MainMenuStrip.Items.Find("HelpToolStripMenuItem", True)(0).Text = "Aiuto"
                    .MainMenuStrip.Items.Find("HelpToolStripMenuItem1", True)(0).Text = "Aiuto"
                    .MainMenuStrip.Items.Find("LogInInformationToolStripMenuItem", True)(0).Text = "Informazioni sul login"
                    .MainMenuStrip.Items.Find("AboutFilesFoldersAccessToolStripMenuItem", True)(0).Text = "Informazioni su Files&&Folders Access"
                    .MainMenuStrip.Items.Find("AccessesTypeToolStripMenuItem", True)(0).Text = "Tipi di accessi"
                    .MainMenuStrip.Items.Find("VisitTheHomePageToolStripMenuItem", True)(0).Text = "Visita la Home Page"
                    .MainMenuStrip.Items.Find("VisitTheOfficialForumToolStripMenuItem", True)(0).Text = "Visita il Forum Ufficiale (Lingua inglese)"
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Shows the accesses details form.
    ''' </summary>
    ''' <param name="Owner">The Form that must be set like Owner.</param>
    ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
    Public Sub ShowAccesses(ByVal Owner As Form, ByVal LangID As Integer)
        ' Case Else opens the English window, so any unknown ID still shows the access types.
        Select Case LangID
            Case 0
                Dim Informations As New Global.Languages.FilesAndFoldersAccess.AccessesDetailsEng.frmAccessesEng
                ' Show(Owner) is modeless and returns at once. The window stays above its owner
                ' and closes with it. Every call makes a new instance, so repeated calls open more
                ' windows.
                Informations.Show(Owner)
            Case 1
                Dim Informations As New Global.Languages.FilesAndFoldersAccess.AccessesDetailsIta.frmAccessesIta
                Informations.Show(Owner)
            Case Else
                Dim Informations As New Global.Languages.FilesAndFoldersAccess.AccessesDetailsEng.frmAccessesEng
                Informations.Show(Owner)
        End Select
    End Sub
    ''' <summary>
    ''' Show the AboutBox form.
    ''' </summary>
    ''' <param name="Owner">The Form that must be set like Owner.</param>
    ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
    ''' <param name="Infos">AssemblyInfo containing the informations of the developer.</param>
    Public Sub ShowAbout(ByVal Owner As Form, ByVal LangID As Integer, ByVal Infos As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo)
        ' Case Else shows the English about window, so any unknown ID still gets one.
        Select Case LangID
            Case 0
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutEng.frmAboutEng
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    ' CompanyName is shown as the developer.
                    .lbldeveloper.Text = Infos.CompanyName
                    .txtdescription.Text = Infos.Description
                End With
                ' ShowDialog(Owner) is modal, so the call returns only after the about window
                ' closes.
                frmabout.ShowDialog(Owner)
            Case 1
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutIta.frmAboutIta
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    .lbldeveloper.Text = Infos.CompanyName
                    ' The Italian branch uses a fixed description instead of Infos.Description, so
                    ' a changed assembly description does not reach this text.
                    .txtdescription.Text = "Usa questo programma per cambiare la Lista Controllo Accessi (ACL) di file e cartelle."
                End With
                frmabout.ShowDialog(Owner)
            Case Else
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutEng.frmAboutEng
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    .lbldeveloper.Text = Infos.CompanyName
                    .txtdescription.Text = Infos.Description
                End With
                frmabout.ShowDialog(Owner)
        End Select
    End Sub
End Module
End Namespace

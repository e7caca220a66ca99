' Applies English (LangID 0) or Italian (1) texts to the main window, and opens the accesses
' window and the about box in the matching language. InterfaceTexts sets the title, the five list
' view column headers and every named menu item. The column headers are reached by casting the
' control found as "lstlist" to ListView. Menu items can sit several drop-down levels deep, so
' they go through the recursive Find helper at the end of the module. ShowAccesses and ShowAbout
' fall back to English for unknown IDs, while InterfaceTexts leaves the form unchanged for them.
Namespace FilesAndFoldersAccess.Main
Public Module frmMain
    ''' <summary>
    ''' Set te main form tailored to the selected language.
    ''' </summary>
    ''' <param name="Form">Form to tailor.</param>
    ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
    Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
        ' Only 0 and 1 have branches, and any other LangID returns without touching the form. Each
        ' branch looks up every control and item on its own, so a name added to one branch has to
        ' be added to the other for both languages to cover it.
        Select Case LangID
            Case 0
                With Form
                    'FORM
                    .Text = "Files & Folders Access"
                    'LISTVIEW
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(0).Text = "Name"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(1).Text = "Path"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(2).Text = "Type"
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(3).Text = "ACL Elements"
                    ' The list view needs at least five columns, or Columns(4) throws
                    ' ArgumentOutOfRangeException. Headers are matched by position, so reordering
                    ' the columns changes which header gets which text.
                    CType(.Controls.Find("lstlist", False)(0), ListView).Columns(4).Text = "Adder"
                    'MENU
                    Find(.MainMenuStrip.Items, "FileToolStripMenuItem")(0).Text = "File"
                    Find(.MainMenuStrip.Items, "ReloadListToolStripMenuItem")(0).Text = "Reload list"
                    Find(.MainMenuStrip.Items, "AddATempListToolStripMenuItem")(0).Text = "Add a temp list"
                    Find(.MainMenuStrip.Items, "SaveATempListToolStripMenuItem")(0).Text = "Save a temp list"
                    Find(.MainMenuStrip.Items, "ExportListToolStripMenuItem")(0).Text = "Export list"
                    Find(.MainMenuStrip.Items, "ImportListToolStripMenuItem")(0).Text = "Import list"
                    Find(.MainMenuStrip.Items, "ViewLogToolStripMenuItem")(0).Text = "Show Log"
                    Find(.MainMenuStrip.Items, "SaveLogToolStripMenuItem")(0).Text = "Save Log"
                    Find(.MainMenuStrip.Items, "PrintlistToolStripMenuItem")(0).Text = "Print list"
                    Find(.MainMenuStrip.Items, "PrintsettingsToolStripMenuItem")(0).Text = "Print settings"
                    Find(.MainMenuStrip.Items, "ChangewithoutaddToolStripMenuItem")(0).Text = "Change without add"
                    ' The lookup needs the whole name to match, so FileToolStripMenuItem1 is a
                    ' different item from FileToolStripMenuItem, and neither search returns the
                    ' other.
                    Find(.MainMenuStrip.Items, "FileToolStripMenuItem1")(0).Text = "File"
                    Find(.MainMenuStrip.Items, "FolderToolStripMenuItem")(0).Text = "Folder"
                    Find(.MainMenuStrip.Items, "SettingsToolStripMenuItem")(0).Text = "Settings"
                    Find(.MainMenuStrip.Items, "ExitToolStripMenuItem")(0).Text = "Exit"
                    Find(.MainMenuStrip.Items, "EditToolStripMenuItem")(0).Text = "Edit"
                    Find(.MainMenuStrip.Items, "AddfileToolStripMenuItem")(0).Text = "Add file"
                    Find(.MainMenuStrip.Items, "AddfolderToolStripMenuItem")(0).Text = "Add folder"
                    Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem")(0).Text = "Remove"
                    Find(.MainMenuStrip.Items, "ChangeaccessToolStripMenuItem")(0).Text = "Change access"
                    Find(.MainMenuStrip.Items, "PrintACLToolStripMenuItem")(0).Text = "Print ACL"
                    Find(.MainMenuStrip.Items, "OpenItemToolStripMenuItem")(0).Text = "Open item"
                    Find(.MainMenuStrip.Items, "OpenItemPathToolStripMenuItem")(0).Text = "Open item path"
                    Find(.MainMenuStrip.Items, "ChangePathToolStripMenuItem")(0).Text = "Change path"
                    Find(.MainMenuStrip.Items, "UsersToolStripMenuItem")(0).Text = "Users"
                    Find(.MainMenuStrip.Items, "SeeWindowsUserToolStripMenuItem")(0).Text = "See Windows Users"
                    Find(.MainMenuStrip.Items, "LogInToolStripMenuItem")(0).Text = "Log-In"
                    Find(.MainMenuStrip.Items, "LogOutToolStripMenuItem")(0).Text = "Log-Out"
                    Find(.MainMenuStrip.Items, "ManageToolStripMenuItem")(0).Text = "Manage"
                    Find(.MainMenuStrip.Items, "AuthenticateAsSystemToolStripMenuItem")(0).Text = "Authenticate as system"
                    Find(.MainMenuStrip.Items, "AuthenticateAsSytemLastHopeToolStripMenuItem")(0).Text = "Authenticate as system(last hope)"
                    Find(.MainMenuStrip.Items, "HelpToolStripMenuItem")(0).Text = "Help"
                    Find(.MainMenuStrip.Items, "HelpToolStripMenuItem1")(0).Text = "Help"
                    Find(.MainMenuStrip.Items, "LogInInformationToolStripMenuItem")(0).Text = "LogIn information"
                    ' In a menu caption a doubled ampersand shows one &, because a single & marks
                    ' the next letter as the keyboard mnemonic. The window title set above is not
                    ' a menu text, so its single & is shown as typed.
                    Find(.MainMenuStrip.Items, "AboutFilesFoldersAccessToolStripMenuItem")(0).Text = "About Files&&Folders Access"
                    Find(.MainMenuStrip.Items, "AccessesTypeToolStripMenuItem")(0).Text = "Accesses Types"
                    Find(.MainMenuStrip.Items, "VisitTheHomePageToolStripMenuItem")(0).Text = "Visit The Home Page"
                    Find(.MainMenuStrip.Items, "VisitTheOfficialForumToolStripMenuItem")(0).Text = "Visit the Official Forum"
                End With
            Case 1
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
                    Find(.MainMenuStrip.Items, "FileToolStripMenuItem")(0).Text = "File"
                    Find(.MainMenuStrip.Items, "ReloadListToolStripMenuItem")(0).Text = "Aggiorna lista"
                    Find(.MainMenuStrip.Items, "AddATempListToolStripMenuItem")(0).Text = "Aggiungi una lista temporanea"
                    Find(.MainMenuStrip.Items, "SaveATempListToolStripMenuItem")(0).Text = "Salva una lista temporanea"
                    Find(.MainMenuStrip.Items, "ExportListToolStripMenuItem")(0).Text = "Esporta lista"
                    ' The key is spelled ImportlistToolStripMenuItem here and
                    ' ImportListToolStripMenuItem in the English branch.
                    ' ToolStripItemCollection.Find compares keys without regard to case, so both
                    ' spellings reach the same item.
                    Find(.MainMenuStrip.Items, "ImportlistToolStripMenuItem")(0).Text = "Importa lista"
                    Find(.MainMenuStrip.Items, "ViewLogToolStripMenuItem")(0).Text = "Visualizza Log"
                    Find(.MainMenuStrip.Items, "SaveLogToolStripMenuItem")(0).Text = "Salva Log"
                    Find(.MainMenuStrip.Items, "PrintlistToolStripMenuItem")(0).Text = "Stampa lista"
                    Find(.MainMenuStrip.Items, "PrintsettingsToolStripMenuItem")(0).Text = "Imposta pagina"
                    Find(.MainMenuStrip.Items, "ChangewithoutaddToolStripMenuItem")(0).Text = "Cambia senza aggiungere"
                    Find(.MainMenuStrip.Items, "FileToolStripMenuItem1")(0).Text = "File"
                    Find(.MainMenuStrip.Items, "FolderToolStripMenuItem")(0).Text = "Cartella"
                    Find(.MainMenuStrip.Items, "SettingsToolStripMenuItem")(0).Text = "Impostazioni"
                    Find(.MainMenuStrip.Items, "ExitToolStripMenuItem")(0).Text = "Esci"
                    Find(.MainMenuStrip.Items, "EditToolStripMenuItem")(0).Text = "Modifica"
                    Find(.MainMenuStrip.Items, "AddfileToolStripMenuItem")(0).Text = "Aggiungi file"
                    Find(.MainMenuStrip.Items, "AddfolderToolStripMenuItem")(0).Text = "Aggiungi cartella"
                    Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem")(0).Text = "Rimuovi"
                    Find(.MainMenuStrip.Items, "ChangeaccessToolStripMenuItem")(0).Text = "Cambia accesso"
                    Find(.MainMenuStrip.Items, "PrintACLToolStripMenuItem")(0).Text = "Stampa ACL"
                    Find(.MainMenuStrip.Items, "OpenItemToolStripMenuItem")(0).Text = "Apri elemento"
                    Find(.MainMenuStrip.Items, "OpenItemPathToolStripMenuItem")(0).Text = "Apri percorso elemento"
                    Find(.MainMenuStrip.Items, "ChangePathToolStripMenuItem")(0).Text = "Cambia percorso"
                    Find(.MainMenuStrip.Items, "UsersToolStripMenuItem")(0).Text = "Utenti"
                    Find(.MainMenuStrip.Items, "SeeWindowsUserToolStripMenuItem")(0).Text = "Guarda utenti Windows"
                    Find(.MainMenuStrip.Items, "LogInToolStripMenuItem")(0).Text = "Log-In"
                    Find(.MainMenuStrip.Items, "LogOutToolStripMenuItem")(0).Text = "Log-Out"
                    Find(.MainMenuStrip.Items, "ManageToolStripMenuItem")(0).Text = "Gestisci"
                    Find(.MainMenuStrip.Items, "AuthenticateAsSystemToolStripMenuItem")(0).Text = "Autentica come system"
                    Find(.MainMenuStrip.Items, "AuthenticateAsSytemLastHopeToolStripMenuItem")(0).Text = "Autentica come system(ultima speranza)"
                    Find(.MainMenuStrip.Items, "HelpToolStripMenuItem")(0).Text = "Aiuto"
                    Find(.MainMenuStrip.Items, "HelpToolStripMenuItem1")(0).Text = "Aiuto"
                    Find(.MainMenuStrip.Items, "LogInInformationToolStripMenuItem")(0).Text = "Informazioni sul login"
                    Find(.MainMenuStrip.Items, "AboutFilesFoldersAccessToolStripMenuItem")(0).Text = "Informazioni su Files&&Folders Access"
                    Find(.MainMenuStrip.Items, "AccessesTypeToolStripMenuItem")(0).Text = "Tipi di accessi"
                    Find(.MainMenuStrip.Items, "VisitTheHomePageToolStripMenuItem")(0).Text = "Visita la Home Page"
                    Find(.MainMenuStrip.Items, "VisitTheOfficialForumToolStripMenuItem")(0).Text = "Visita il Forum Ufficiale (Lingua inglese)"
                End With
        End Select
    End Sub
    ''' <summary>
    ''' Shows the accesses details form.
    ''' </summary>
    ''' <param name="Owner">The Form that must be set like Owner.</param>
    ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
    Public Sub ShowAccesses(ByVal Owner As Form, ByVal LangID As Integer)
        ' Opens a modeless window of the language's own form class, and Case Else shows the
        ' English one for any unknown ID. Show(Owner) returns at once, and the owned window stays
        ' above its owner and is minimized and closed with it. There is no Dispose here because
        ' Windows Forms disposes a modeless form when it is closed.
        Select Case LangID
            Case 0
                Dim Informations As New Global.Languages.FilesAndFoldersAccess.AccessesDetailsEng.frmAccessesEng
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
        Select Case LangID
            Case 0
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutEng.frmAboutEng
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    .lbldeveloper.Text = Infos.CompanyName
                    .txtdescription.Text = Infos.Description
                End With
                ' ShowDialog blocks until the about box is closed. A modally shown form is only
                ' hidden on close, not disposed, so Dispose follows at once to release it.
                frmabout.ShowDialog(Owner)
                frmabout.Dispose()
            Case 1
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutIta.frmAboutIta
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    .lbldeveloper.Text = Infos.CompanyName
                    ' The Italian box shows this fixed Italian text instead of Infos.Description,
                    ' which the English and fallback branches display.
                    .txtdescription.Text = "Usa questo programma per cambiare la Lista Controllo Accessi (ACL) di file e cartelle."
                End With
                frmabout.ShowDialog(Owner)
                frmabout.Dispose()
            ' An unknown LangID gets the same English about box as Case 0.
            Case Else
                Dim frmabout As New Global.Languages.FilesAndFoldersAccess.AboutEng.frmAboutEng
                With frmabout
                    .lblversion.Text = Infos.Version.Major & "." & Infos.Version.Minor & "." & Infos.Version.Build & "." & Infos.Version.Revision
                    .lbldeveloper.Text = Infos.CompanyName
                    .txtdescription.Text = Infos.Description
                End With
                frmabout.ShowDialog(Owner)
                frmabout.Dispose()
        End Select
    End Sub
    ''' <summary>
    ''' The menu items named Key (case-insensitive), searched in Items and in every drop-down below
    ''' them, as ToolStripItemCollection.Find(Key, True) does on Windows.
    ''' </summary>
    Friend Function Find(ByVal Items As ToolStripItemCollection, ByVal Key As String) As ToolStripItem()
        ' Collects matches depth-first. It takes the items named Key at this level first, then, in
        ' item order, the matches inside each drop-down's submenu, found by recursing. Example:
        ' with top-level menus File and Edit, and RemoveToolStripMenuItem under Edit, the
        ' top-level Items.Find returns nothing, File's submenu yields nothing, and Edit's submenu
        ' yields the one item. A name found nowhere gives an empty array, which the callers' (0)
        ' turns into IndexOutOfRangeException.
        Dim Found As New System.Collections.Generic.List(Of ToolStripItem)(Items.Find(Key, False))
        For Each Item As ToolStripItem In Items
            ' Only ToolStripDropDownItem types such as ToolStripMenuItem carry DropDownItems, so
            ' separators and other plain items are skipped. Recursion ends at submenus that hold
            ' no drop-down items.
            If TypeOf Item Is ToolStripDropDownItem Then Found.AddRange(Find(CType(Item, ToolStripDropDownItem).DropDownItems, Key))
        Next
        Return Found.ToArray()
    End Function
End Module
End Namespace

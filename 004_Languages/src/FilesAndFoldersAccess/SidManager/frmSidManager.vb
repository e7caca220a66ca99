' Puts the Sid Manager window into the chosen language by writing to the form caption, the library
' tree's root node, the users list view's column headers, the main menu's items and two
' status-strip labels. Form controls are reached with Controls.Find on the form's direct children
' and are cast to their concrete types, while menu items go through Main.frmMain.Find. Nothing is
' stored, and both branches write the same elements, so calling again with the other ID replaces
' every text set here.
Namespace FilesAndFoldersAccess.SidManager
    ''' <summary>
    ''' Sets the Sid Manager's texts for LangID 0 or 1; other IDs change nothing. The menu items are
    ''' found also inside the drop-downs, and the root of the library tree gets its name too.
    ''' </summary>
    Public Module frmSidManager
        ''' <param name="Form">Form to tailor.</param>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Sub InterfaceTexts(ByRef Form As Form, ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    ' Inside this block, the tree's first top-level node is taken as the library
                    ' root, so the tree must already hold a node, or Nodes(0) raises
                    ' ArgumentOutOfRangeException. If TreeLibrary, lstusers or StatusStrip1 is not
                    ' of the type it is cast to, the cast raises InvalidCastException.
                    With Form
                        'FORM
                        .Text = "Sid Manager"
                        'TREEVIEW
                        CType(.Controls.Find("TreeLibrary", False)(0), TreeView).Nodes(0).Text = "Library"
                        'LISTVIEW
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(0).Text = "Name"
                        ' Columns are indexed by position, not by name, so the list view needs at
                        ' least three columns in the order name, description, group. If the
                        ' columns are reordered in the designer, these headers land on the wrong
                        ' columns.
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(1).Text = "Description"
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(2).Text = "Group"
                        'MENU
                        Main.frmMain.Find(.MainMenuStrip.Items, "FileToolStripMenuItem")(0).Text = "File"
                        ' Each menu item gets its text through the first element of what
                        ' frmMain.Find returns for the main menu strip's items, so only that first
                        ' match is renamed. The form's MainMenuStrip must be set, or reading
                        ' .Items fails on Nothing.
                        Main.frmMain.Find(.MainMenuStrip.Items, "NewToolStripMenuItem")(0).Text = "New library"
                        Main.frmMain.Find(.MainMenuStrip.Items, "LibraryPropertyToolStripMenuItem")(0).Text = "Library properties"
                        Main.frmMain.Find(.MainMenuStrip.Items, "LoadLibraryToolStripMenuItem")(0).Text = "Load library"
                        Main.frmMain.Find(.MainMenuStrip.Items, "SaveLibraryToolStripMenuItem")(0).Text = "Save library"
                        Main.frmMain.Find(.MainMenuStrip.Items, "SaveLibraryAsToolStripMenuItem")(0).Text = "Save library as ..."
                        Main.frmMain.Find(.MainMenuStrip.Items, "ApplyRuleForTheGroupToolStripMenuItem")(0).Text = "Apply rule for the group"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveRuleForTheGroupToolStripMenuItem")(0).Text = "Remove rule for the group"
                        Main.frmMain.Find(.MainMenuStrip.Items, "CloseToolStripMenuItem")(0).Text = "Close"
                        Main.frmMain.Find(.MainMenuStrip.Items, "PCsToolStripMenuItem")(0).Text = "PCs"
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToolStripMenuItem")(0).Text = "Add"
                        Main.frmMain.Find(.MainMenuStrip.Items, "EditToolStripMenuItem")(0).Text = "Edit"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem")(0).Text = "Remove"
                        Main.frmMain.Find(.MainMenuStrip.Items, "UsersToolStripMenuItem")(0).Text = "Users"
                        ' Names ending in 1 are items separate from those without it, and they get
                        ' the same texts as AddToolStripMenuItem, EditToolStripMenuItem and
                        ' RemoveToolStripMenuItem above, so a changed wording has to be made in
                        ' both sets.
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToolStripMenuItem1")(0).Text = "Add"
                        Main.frmMain.Find(.MainMenuStrip.Items, "EditToolStripMenuItem1")(0).Text = "Edit"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem1")(0).Text = "Remove"
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToTheListToolStripMenuItem")(0).Text = "Add to the list"
                        'STATUS BAR
                        CType(.Controls.Find("StatusStrip1", False)(0), StatusStrip).Items.Find("ToolStripStatusLabel1", False)(0).Text = "PCs:"
                        ' The two labels are searched with False among the strip's top-level items
                        ' only, and a missing name makes (0) raise IndexOutOfRangeException.
                        CType(.Controls.Find("StatusStrip1", False)(0), StatusStrip).Items.Find("ToolStripStatusLabel2", False)(0).Text = "Users:"
                    End With
                ' This branch mirrors Case 0 element for element. An item set in one branch but
                ' left out of the other keeps the text of whichever language last set it.
                Case 1
                    With Form
                        'FORM
                        .Text = "Gestore Sid"
                        'TREEVIEW
                        CType(.Controls.Find("TreeLibrary", False)(0), TreeView).Nodes(0).Text = "Libreria"
                        'LISTVIEW
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(0).Text = "Nome"
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(1).Text = "Descrizione"
                        CType(.Controls.Find("lstusers", False)(0), ListView).Columns(2).Text = "Gruppo"
                        'MENU
                        Main.frmMain.Find(.MainMenuStrip.Items, "FileToolStripMenuItem")(0).Text = "File"
                        Main.frmMain.Find(.MainMenuStrip.Items, "NewToolStripMenuItem")(0).Text = "Nuova libreria"
                        Main.frmMain.Find(.MainMenuStrip.Items, "LibraryPropertyToolStripMenuItem")(0).Text = "Proprietà della libreria"
                        Main.frmMain.Find(.MainMenuStrip.Items, "LoadLibraryToolStripMenuItem")(0).Text = "Carica libreria"
                        Main.frmMain.Find(.MainMenuStrip.Items, "SaveLibraryToolStripMenuItem")(0).Text = "Salva libreria"
                        Main.frmMain.Find(.MainMenuStrip.Items, "SaveLibraryAsToolStripMenuItem")(0).Text = "Salva libreria come ..."
                        Main.frmMain.Find(.MainMenuStrip.Items, "ApplyRuleForTheGroupToolStripMenuItem")(0).Text = "Applica la regola al gruppo"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveRuleForTheGroupToolStripMenuItem")(0).Text = "Rimuovi la regola dal gruppo"
                        Main.frmMain.Find(.MainMenuStrip.Items, "CloseToolStripMenuItem")(0).Text = "Chiudi"
                        Main.frmMain.Find(.MainMenuStrip.Items, "PCsToolStripMenuItem")(0).Text = "PC"
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToolStripMenuItem")(0).Text = "Aggiungi"
                        Main.frmMain.Find(.MainMenuStrip.Items, "EditToolStripMenuItem")(0).Text = "Modifica"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem")(0).Text = "Rimuovi"
                        Main.frmMain.Find(.MainMenuStrip.Items, "UsersToolStripMenuItem")(0).Text = "Utenti"
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToolStripMenuItem1")(0).Text = "Aggiungi"
                        Main.frmMain.Find(.MainMenuStrip.Items, "EditToolStripMenuItem1")(0).Text = "Modifica"
                        Main.frmMain.Find(.MainMenuStrip.Items, "RemoveToolStripMenuItem1")(0).Text = "Rimuovi"
                        Main.frmMain.Find(.MainMenuStrip.Items, "AddToTheListToolStripMenuItem")(0).Text = "Aggiungi alla lista"
                        'STATUS BAR
                        CType(.Controls.Find("StatusStrip1", False)(0), StatusStrip).Items.Find("ToolStripStatusLabel1", False)(0).Text = "PC:"
                        CType(.Controls.Find("StatusStrip1", False)(0), StatusStrip).Items.Find("ToolStripStatusLabel2", False)(0).Text = "Utenti:"
                    End With
            End Select
        End Sub
    End Module
End Namespace

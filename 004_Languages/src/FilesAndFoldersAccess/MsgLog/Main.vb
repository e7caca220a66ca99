' Each public function maps a language ID to one fixed log line about an action in the main
' window, through a Select Case whose Case Else repeats the Case 0 English text. The functions are
' independent: they read only their argument, share no state and may be called in any order. Most
' actions come as two texts, one ending in ' ...' for a step that starts (the Try names) and one
' ending in '.' for its outcome, such as TryLoadlist and Listloaded.
Namespace FilesAndFoldersAccess.MsgLog
''' <summary>
''' Log texts of the main window. 0 gives English, 1 Italian, any other ID English.
''' The texts ending in ": " or " " are followed by a value (a name, a page number).
''' </summary>
Public Module Main
    ''' <summary>
    ''' By wording this pairs with TryChangeACL, 'Changing the access ...', although the two names
    ''' do not follow the Try/result naming that most other pairs use.
    ''' </summary>
    Public Function ACLClosed(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Access editor closed."
            Case 1 : Return "Editor degli accessi chiuso."
            Case Else : Return "Access editor closed." '0
        End Select
    End Function
    ''' <summary>
    ''' By wording the ACL print has three texts: TryPrintACL ('Print ACL requested ...'),
    ''' StatrPrintACL ('Printing the ACL ...') and this one for the finished print.
    ''' </summary>
    Public Function ACLPrinted(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "ACL printed."
            Case 1 : Return "ACL stampata."
            Case Else : Return "ACL printed." '0
        End Select
    End Function
    ''' <summary>
    ''' FileAdded and FolderAdded are the outcomes of TryFileAdded and TryFolderAdded; the Try names
    ''' end in Added even though their texts read 'Adding ...'.
    ''' </summary>
    Public Function FileAdded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "File added."
            Case 1 : Return "File aggiunto."
            Case Else : Return "File added." '0
        End Select
    End Function
    Public Function FolderAdded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Folder added."
            Case 1 : Return "Cartella aggiunta."
            Case Else : Return "Folder added." '0
        End Select
    End Function
    ''' <summary>
    ''' One text covers two events, the users list being loaded and the program being initialized;
    ''' neither has a message of its own.
    ''' </summary>
    Public Function Initialized(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Users list loaded, program initialized."
            Case 1 : Return "Lista utenti caricata, programma inizializzato."
            Case Else : Return "Users list loaded, program initialized." '0
        End Select
    End Function
    Public Function ItemOpened(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Item opened."
            Case 1 : Return "Elemento aperto."
            Case Else : Return "Item opened." '0
        End Select
    End Function
    ''' <summary>
    ''' The list texts for load, save, import, export and print all follow the ' ...' then '.'
    ''' pattern.
    ''' </summary>
    Public Function ListExported(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "List exported."
            Case 1 : Return "Lista esportata."
            Case Else : Return "List exported." '0
        End Select
    End Function
    Public Function ListImported(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "List imported."
            Case 1 : Return "Lista importata."
            Case Else : Return "List imported." '0
        End Select
    End Function
    Public Function ListPrinted(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "List printed."
            Case 1 : Return "Lista stampata."
            Case Else : Return "List printed." '0
        End Select
    End Function
    Public Function ListSaved(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "List saved."
            Case 1 : Return "Lista salvata."
            Case Else : Return "List saved." '0
        End Select
    End Function
    ''' <summary>
    ''' The lower-case l in Listloaded differs from ListSaved and ListPrinted; VB names are
    ''' case-insensitive, so callers compile whatever casing they use.
    ''' </summary>
    Public Function Listloaded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "List loaded."
            Case 1 : Return "Lista caricata."
            Case Else : Return "List loaded." '0
        End Select
    End Function
    ''' <summary>
    ''' LogOut and LoggedIn differ in the form of their names, but both texts report a finished
    ''' action; the Italian versions keep the hyphenated forms Log-Out and Log-In.
    ''' </summary>
    Public Function LogOut(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Logged out."
            Case 1 : Return "Log-Out effettuato."
            Case Else : Return "Logged out." '0
        End Select
    End Function
    Public Function LoggedIn(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Logged in."
            Case 1 : Return "Log-In effettuato."
            Case Else : Return "Logged in." '0
        End Select
    End Function
    ''' <summary>
    ''' The trailing ': ' lets a page number be joined directly: 'Page printed: ' &amp; 2 gives
    ''' 'Page printed: 2', since &amp; turns the number into text.
    ''' </summary>
    Public Function PagePrinted(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Page printed: "
            Case 1 : Return "Pagina stampata: "
            Case Else : Return "Page printed: " '0
        End Select
    End Function
    Public Function PathChanged(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Path changed."
            Case 1 : Return "Percorso cambiato."
            Case Else : Return "Path changed." '0
        End Select
    End Function
    ''' <summary>
    ''' Ends in a colon with no trailing space, unlike RunningAs and Remove, so anything appended
    ''' starts right after the colon.
    ''' </summary>
    Public Function Printer(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Print settings changed:"
            Case 1 : Return "Impostazioni di stampa cambiate:"
            Case Else : Return "Print settings changed:" '0
        End Select
    End Function
    Public Function RunningAs(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Running as: "
            Case 1 : Return "In esecuzione come: "
            Case Else : Return "Running as: " '0
        End Select
    End Function
    ''' <summary>
    ''' Remove is the outcome text and TryToRemove the in-progress one; the space after the colon
    ''' separates the appended item.
    ''' </summary>
    Public Function Remove(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Item removed: "
            Case 1 : Return "Elemento rimosso: "
            Case Else : Return "Item removed: " '0
        End Select
    End Function
    ''' <summary>
    ''' SettingsClosed, Userinfo, WinUsers and UserManagerClosed report a window closing, while
    ''' TrySettings, TryUserinfo, TryWinUsers and TryLoadUserManager report it opening, giving each
    ''' dialog an open and a close line.
    ''' </summary>
    Public Function SettingsClosed(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Settings closed."
            Case 1 : Return "Impostazioni chiuse."
            Case Else : Return "Settings closed." '0
        End Select
    End Function
    ''' <summary>
    ''' The name is spelled StatrPrintACL and callers must match it apart from case; its text is the
    ''' middle of the three ACL print steps.
    ''' </summary>
    Public Function StatrPrintACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Printing the ACL ..."
            Case 1 : Return "Stampa dell'ACL ..."
            Case Else : Return "Printing the ACL ..." '0
        End Select
    End Function
    Public Function TempListAdded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Temp list added."
            Case 1 : Return "Lista temporanea aggiunta."
            Case Else : Return "Temp list added." '0
        End Select
    End Function
    Public Function Terminated(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Program terminated."
            Case 1 : Return "Programma terminato."
            Case Else : Return "Program terminated." '0
        End Select
    End Function
    ''' <summary>
    ''' TryAddTempList and TempListAdded put their words in a different order, yet by wording they
    ''' form one pair.
    ''' </summary>
    Public Function TryAddTempList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Adding a temp list ..."
            Case 1 : Return "Aggiunta di una lista temporanea ..."
            Case Else : Return "Adding a temp list ..." '0
        End Select
    End Function
    Public Function TryChangeACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Changing the access ..."
            Case 1 : Return "Modifica degli accessi ..."
            Case Else : Return "Changing the access ..." '0
        End Select
    End Function
    Public Function TryChangePath(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Changing the item path ..."
            Case 1 : Return "Modifica del percorso dell'elemento ..."
            Case Else : Return "Changing the item path ..." '0
        End Select
    End Function
    Public Function TryExportList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Exporting the list ..."
            Case 1 : Return "Esportazione della lista ..."
            Case Else : Return "Exporting the list ..." '0
        End Select
    End Function
    Public Function TryFileAdded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Adding a file ..."
            Case 1 : Return "Aggiunta di un file ..."
            Case Else : Return "Adding a file ..." '0
        End Select
    End Function
    Public Function TryFolderAdded(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Adding a folder ..."
            Case 1 : Return "Aggiunta di una cartella ..."
            Case Else : Return "Adding a folder ..." '0
        End Select
    End Function
    Public Function TryImportList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Importing the list ..."
            Case 1 : Return "Importazione della lista ..."
            Case Else : Return "Importing the list ..." '0
        End Select
    End Function
    Public Function TryLoadUserManager(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the users manager ..."
            Case 1 : Return "Apertura della gestione utenti ..."
            Case Else : Return "Opening the users manager ..." '0
        End Select
    End Function
    Public Function TryLoadlist(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Loading the list ..."
            Case 1 : Return "Caricamento della lista ..."
            Case Else : Return "Loading the list ..." '0
        End Select
    End Function
    Public Function TryLogIn(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Logging in ..."
            Case 1 : Return "Log-In in corso ..."
            Case Else : Return "Logging in ..." '0
        End Select
    End Function
    Public Function TryLogOut(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Logging out ..."
            Case 1 : Return "Log-Out in corso ..."
            Case Else : Return "Logging out ..." '0
        End Select
    End Function
    Public Function TryOpenItem(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the item ..."
            Case 1 : Return "Apertura dell'elemento ..."
            Case Else : Return "Opening the item ..." '0
        End Select
    End Function
    Public Function TryPrintACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Print ACL requested ..."
            Case 1 : Return "Richiesta stampa ACL ..."
            Case Else : Return "Print ACL requested ..." '0
        End Select
    End Function
    Public Function TryPrintList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Printing the list ..."
            Case 1 : Return "Stampa della lista ..."
            Case Else : Return "Printing the list ..." '0
        End Select
    End Function
    Public Function TryPrinter(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the print settings ..."
            Case 1 : Return "Apertura delle impostazioni di stampa ..."
            Case Else : Return "Opening the print settings ..." '0
        End Select
    End Function
    ''' <summary>
    ''' Unlike the other Try texts this one ends in a bare space instead of ' ...', so it expects a
    ''' value: appending 3 gives 'Printing page 3', and PagePrinted reports the same page once done.
    ''' </summary>
    Public Function TryPrintpage(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Printing page "
            Case 1 : Return "Stampa della pagina "
            Case Else : Return "Printing page " '0
        End Select
    End Function
    ''' <summary>
    ''' The Italian text also keeps the word system untranslated, so both languages show the same
    ''' account name.
    ''' </summary>
    Public Function TryRAS(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Authenticating as system ..."
            Case 1 : Return "Autenticazione come system ..."
            Case Else : Return "Authenticating as system ..." '0
        End Select
    End Function
    ''' <summary>
    ''' Every branch returns its own literal; changing the English text in Case 0 without the Case
    ''' Else copy would leave IDs other than 0 and 1 logging the old wording.
    ''' </summary>
    Public Function TrySavelist(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Saving the list ..."
            Case 1 : Return "Salvataggio della lista ..."
            Case Else : Return "Saving the list ..." '0
        End Select
    End Function
    Public Function TrySettings(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the settings ..."
            Case 1 : Return "Apertura delle impostazioni ..."
            Case Else : Return "Opening the settings ..." '0
        End Select
    End Function
    Public Function TryToRemove(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Removing an item ..."
            Case 1 : Return "Rimozione di un elemento ..."
            Case Else : Return "Removing an item ..." '0
        End Select
    End Function
    Public Function TryUserinfo(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the log-in information ..."
            Case 1 : Return "Apertura delle informazioni sul login ..."
            Case Else : Return "Opening the log-in information ..." '0
        End Select
    End Function
    ''' <summary>
    ''' With WinUsers below, this is the open and close pair for the Windows users window.
    ''' </summary>
    Public Function TryWinUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the Windows users ..."
            Case 1 : Return "Apertura degli utenti di Windows ..."
            Case Else : Return "Opening the Windows users ..." '0
        End Select
    End Function
    Public Function UserManagerClosed(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Users manager closed."
            Case 1 : Return "Gestione utenti chiusa."
            Case Else : Return "Users manager closed." '0
        End Select
    End Function
    Public Function Userinfo(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Log-in information closed."
            Case 1 : Return "Informazioni sul login chiuse."
            Case Else : Return "Log-in information closed." '0
        End Select
    End Function
    ''' <summary>
    ''' Last text of the module; a new message needs its own function with Case 0, Case 1 and a Case
    ''' Else copy of the English text to keep the same fallback for unknown IDs.
    ''' </summary>
    Public Function WinUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Windows users closed."
            Case 1 : Return "Utenti di Windows chiusi."
            Case Else : Return "Windows users closed." '0
        End Select
    End Function
End Module
End Namespace

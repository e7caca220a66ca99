Namespace FilesAndFoldersAccess.Main.Messages
''' <summary>
''' Log-in and rights messages for the main form. VB identifiers are case-insensitive, so LangID and
''' LangId name the same kind of parameter throughout.
''' </summary>
Public Module Log
#Region "Back"
    ''' <summary>
    ''' The language function for the Welcome back message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Back(ByVal LangID As Integer) As String
        ' The trailing space is kept in every branch, so text appended after it stays separated.
        ' Without it the greeting and the appended word run together.
        Select Case LangID
            Case 0 : Return "Welcome back "
            Case 1 : Return "Bentornato "
            Case Else : Return "Welcome back " '0
        End Select
    End Function
#End Region
#Region "LogOut"
    ''' <summary>
    ''' The language function for the Log-Out complited message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LogOut(ByVal LangID As Integer) As String
        ' All three branches return a full sentence ending in a period, so nothing is expected
        ' after it.
        Select Case LangID
            Case 0 : Return "The log-out has been complited."
            Case 1 : Return "Il Log-Out è stato completato."
            Case Else : Return "The log-out has been complited." '0
        End Select
    End Function
#End Region
#Region "CantSeeUsers"
    ''' <summary>
    ''' The language function for the Dont have the rights to see the users list
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSeeUsers(ByVal LangID As Integer) As String
        ' This text and the one in CantSeeWinUsers have close English wording. Choose by function
        ' name, not by text, since each is its own function.
        Select Case LangID
            Case 0 : Return "You don't have the right to load the users list."
            Case 1 : Return "Non hai il diritto di caricare la lista utenti."
            Case Else : Return "You don't have the right to load the users list." '0
        End Select
    End Function
#End Region
#Region "CantLogAsSys"
    ''' <summary>
    ''' The language function for the cant log as sys error message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantLogAsSys(ByVal LangID As Integer) As String
        ' Used when running as system is refused. This function only returns the text, and any
        ' rights check happens in the caller.
        Select Case LangID
            Case 0 : Return "You don't have the rights to authenticate this application as system!"
            Case 1 : Return "Non disponi dei diritti necessari per autenticare questa applicazione come system!"
            Case Else : Return "You don't have the rights to authenticate this application as system!" '0
        End Select
    End Function
#End Region
#Region "CantSeeWinUsers"
    ''' <summary>
    ''' The language function for the Cant See Win-Users message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSeeWinUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "You don't have the rights to load the users list!"
            Case 1 : Return "Non disponi dei diritti necessari per caricare la lista ustenti!"
            Case Else : Return "You don't have the rights to load the users list!" '0
        End Select
    End Function
#End Region
#Region "CantChangeSettings"
    ''' <summary>
    ''' The language function to check if the user have the right to change the settings
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantChangeSettings(ByVal LangID As Integer) As String
        ' Like the other Cant* functions, this only supplies the refusal text and performs no
        ' check itself.
        Select Case LangID
            Case 0 : Return "You don't have the rights to change the settings!"
            Case 1 : Return "Non disponi dei diritti necessari per cambiare le impostazioni!"
            Case Else : Return "You don't have the rights to change the settings!" '0
        End Select
    End Function
#End Region
#Region "AlredyLogged"
    ''' <summary>
    ''' The function for "You have alredy made a log-in. Do you want to log out?" message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AlredyLogged(ByVal LangID As Integer) As String
        ' The text ends in a question, so it only reads right where the user is offered a yes or
        ' no answer.
        Select Case LangID
            Case 0 : Return "You have alredy made a log-in. Do you want to log out?"
            Case 1 : Return "Hai già fatto un log-in. Vuoi eseguire il log-out?"
            Case Else : Return "You have alredy made a log-in. Do you want to log out?" '0
        End Select
    End Function
#End Region
End Module
''' <summary>
''' This module has the same name as List in ACLEditor.Messages, and both define CantSave. With both
''' namespaces imported, an unqualified List.CantSave is ambiguous, so qualify it by namespace.
''' </summary>
Public Module List
#Region "Cant Load"
    ''' <summary>
    ''' The language function for the Cant load list message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantLoad(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to load the list."
            Case 1 : Return "Non hai il diritto di caricare la lista."
            Case Else : Return "You don't have the right to load the list." '0
        End Select
    End Function
#End Region
#Region "Cant Save"
    ''' <summary>
    ''' The language function for the Cant save list message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSave(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to save the list."
            Case 1 : Return "Non hai il diritto di salvare la lista."
            Case Else : Return "You don't have the right to save the list." '0
        End Select
    End Function
#End Region
#Region "Cant Add Files"
    ''' <summary>
    ''' The language function for the Cant add files message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantAddFiles(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to add files."
            Case 1 : Return "Non hai il diritto di aggiungere file."
            Case Else : Return "You don't have the right to add files." '0
        End Select
    End Function
#End Region
#Region "Cant Add Folders"
    ''' <summary>
    ''' The language function for the Cant add folders message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantAddFolders(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to add folders."
            Case 1 : Return "Non hai il diritto di aggiungere cartelle."
            Case Else : Return "You don't have the right to add folders." '0
        End Select
    End Function
#End Region
#Region "Cant Remove"
    ''' <summary>
    ''' The language function for the Cant remove message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantRemove(ByVal LangId As Integer) As String
        ' VB has no backslash escape sequences, so "\" in "file\folder" is shown as a literal
        ' backslash.
        Select Case LangId
            Case 0 : Return "You don't have the right to remove the file\folder"
            Case 1 : Return "Non hai il diritto di rimuovere il file\la cartella"
            Case Else : Return "You don't have the right to remove the file\folder" '0
        End Select
    End Function
#End Region
#Region "Cant See ACL"
    ''' <summary>
    ''' The language function for the Cant see ACL message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSeeACL(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to load the Access Control List."
            Case 1 : Return "Non hai il diritto di caricare la Lista Controllo Accesso"
            Case Else : Return "You don't have the right to load the Access Control List." '0
        End Select
    End Function
#End Region
#Region "NF Strs"
    ''' <summary>
    ''' The language function for the strNotFound.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NotFound(ByVal LangId As Integer) As String
        ' NotFound, Folder and File return bare words with no punctuation or spacing, so any
        ' separator must be added by the caller.
        Select Case LangId
            Case 0 : Return "Not Found"
            Case 1 : Return "Non Trovato"
            Case Else : Return "Not Found" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the strFolder.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Folder(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Folder"
            Case 1 : Return "Cartella"
            Case Else : Return "Folder" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the strFile.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function File(ByVal LangId As Integer) As String
        ' All three branches return the same word. Case 1 stays separate so the Italian text can
        ' change on its own.
        Select Case LangId
            Case 0 : Return "File"
            Case 1 : Return "File"
            Case Else : Return "File" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the BA items not found error message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NFMsg(ByVal LangId As Integer) As String
        ' This text uses a forward slash where CantRemove uses a backslash. Both are literal
        ' characters.
        Select Case LangId
            Case 0 : Return "Unable to find the file/folder."
            Case 1 : Return "Impossibile trovare il file/cartella."
            Case Else : Return "Unable to find the file/folder." '0
        End Select
    End Function
#End Region
End Module
''' <summary>
''' DialogBoxes also exists in RunAsSystem, ACLEditor.Messages and WinUsers.Messages. Qualify by
''' namespace when more than one is imported.
''' </summary>
Public Module DialogBoxes
#Region "Add"
    ''' <summary>
    ''' The language function for the Select the file to add string
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Select the file to add"
            Case 1 : Return "Seleziona il file da aggiungere"
            Case Else : Return "Select the file to add" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the Select the folder to add
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectFolder(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Select the folder to add"
            Case 1 : Return "Seleziona la cartella da aggiungere"
            Case Else : Return "Select the folder to add" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the No item selected to add message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NoItemSelected(ByVal LangID As Integer) As String
        ' The text is returned whole with no trailing space or punctuation. A caller that appends
        ' to it must supply its own separator.
        Select Case LangID
            Case 0 : Return "You have to select an item"
            Case 1 : Return "Devi selezionare un'elemento"
            Case Else : Return "You have to select an item" '0
        End Select
    End Function
#End Region
#Region "Export"
    ''' <summary>
    ''' The language function for the Select the file where export
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Export(ByVal LangID As Integer) As String
        ' Export and Import return picker titles for the save and load side. Exported and Imported
        ' below are the confirmation texts.
        Select Case LangID
            Case 0 : Return "Select the file to save"
            Case 1 : Return "Seleziona il file da salvere"
            Case Else : Return "Select the file to save" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the Select the file to import
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Import(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Select the file to load"
            Case 1 : Return "Seleziona il file da caricare"
            Case Else : Return "Select the file to load" '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the Data has been exported message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Exported(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "The data has been exported."
            Case 1 : Return "I dati sono stati esportati."
            Case Else : Return "The data has been exported." '0
        End Select
    End Function
    ''' <summary>
    ''' The language function for the Data has been imported message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Imported(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "The data has been imported."
            Case 1 : Return "I dati sono stati importati."
            Case Else : Return "The data has been imported." '0
        End Select
    End Function
#End Region
#Region "strDate"
    ''' <summary>
    ''' The language function for the strDate String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strDate(ByVal LangID As Integer) As String
        ' Every branch ends in ": ", so a value appended after it follows the colon with one
        ' space, as in "Date: " then the value.
        Select Case LangID
            Case 0 : Return "Date: "
            Case 1 : Return "Data: "
            Case Else : Return "Date: " '0
        End Select
    End Function
#End Region
#Region "strContinue"
    ''' <summary>
    ''' The language function for the strContinue String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strContinue(ByVal LangID As Integer) As String
        ' The space before the question mark is in both translations. Change both branches
        ' together to keep them alike.
        Select Case LangID
            Case 0 : Return "Continue ?"
            Case 1 : Return "Continuare ?"
            Case Else : Return "Continue ?" '0
        End Select
    End Function
#End Region
#Region "FileNotValid"
    ''' <summary>
    ''' The language function for the return value of the file is not valid msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FileNotValid(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The file version is not valid!"
            Case 1 : Return "La versione del file non è valida!"
            Case Else : Return "The file version is not valid!" '0
        End Select
    End Function
#End Region
#Region "Is Sure of Change Path"
    ''' <summary>
    ''' The language function to check if a user is sure to change the path
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoChangePath(ByVal LangId As Integer) As String
        ' The text is a question, so it fits a prompt that lets the user confirm or cancel the
        ' path change.
        Select Case LangId
            Case 0 : Return "Are you sure to want to change the path?"
            Case 1 : Return "Sei sicuro di voler cambiare il percorso?"
            Case Else : Return "Are you sure to want to change the path?" '0
        End Select
    End Function
#End Region
#Region "SetLogPath"
    ''' <summary>
    ''' The language function for the Select the folder where set the log
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SetLogPath(ByVal LangID As Integer) As String
        ' The returned prompt asks for a file in both languages. That text, not the summary, is
        ' what the user sees.
        Select Case LangID
            Case 0 : Return "Select the file for the log"
            Case 1 : Return "Seleziona il file per il log"
            Case Else : Return "Select the file for the log" '0
        End Select
    End Function
#End Region
End Module
End Namespace

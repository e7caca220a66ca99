Namespace FilesAndFoldersAccess.MsgLog
''' <summary>
''' Each function maps a language ID to a users-list status text. 0 gives English and 1 gives
''' Italian. Any other ID, negative ones included, falls back to English through Case Else.
''' </summary>
Public Module Users
#Region "Load"
    ''' <summary>
    ''' The language function for the Loading the users list message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LoadUsers(ByVal LangID As Integer) As String
        ' A new language needs its own Case in every function of this module. An ID with no Case
        ' gets the English text without any error.
        Select Case LangID
            Case 0 : Return "Loading the users list ..."
            Case 1 : Return "Caricamento della lista utenti ..."
            ' Keep this text identical to Case 0 so that the fallback and the English branch show
            ' the same words.
            Case Else : Return "Loading the users list ..." '0
        End Select
    End Function
#End Region
#Region "New"
    ''' <summary>
    ''' The language function for the Creating a new user message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NewUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Creating a new user ..."
            Case 1 : Return "Creazione di un nuovo utente ..."
            Case Else : Return "Creating a new user ..." '0
        End Select
    End Function
#End Region
#Region "Edit"
    ''' <summary>
    ''' The language function for the Editing an user message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EditUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Editing an user ..."
            Case 1 : Return "Modifica di un nuovo utente ..."
            Case Else : Return "Editing an user ..." '0
        End Select
    End Function
#End Region
#Region "Delete"
    ''' <summary>
    ''' The language function for the Deleting an user message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeleteUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Deleting an user ..."
            Case 1 : Return "Eliminazione di un nuovo utente ..."
            Case Else : Return "Deleting an user ..." '0
        End Select
    End Function
#End Region
#Region "Save"
    ''' <summary>
    ''' The language function for the Saving an user message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveUsers(ByVal LangID As Integer) As String
        ' The text ends in " ..." to show work in progress. The Italian branch keeps the same
        ' ending so both read alike in the log.
        Select Case LangID
            Case 0 : Return "Saving the users list ..."
            Case 1 : Return "Salvataggio della lista utenti ..."
            Case Else : Return "Saving the users list ..." '0
        End Select
    End Function
#End Region
End Module
End Namespace

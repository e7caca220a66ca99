Namespace FilesAndFoldersAccess.UsersManager.Messages
''' <summary>
''' Password messages for the users manager. WrongOldPWD and OldPWD concern the current password,
''' and NotConfirmed concerns the confirmation entry.
''' </summary>
Public Module Password
#Region "Wrong Old Pwd"
    ''' <summary>
    ''' The language function for the Wrong old password msg
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WrongOldPWD(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The password is not correct!"
            Case 1 : Return "La password inserita non è corretta!"
            Case Else : Return "The password is not correct!" '0
        End Select
    End Function
#End Region
#Region "Not Confirmed"
    ''' <summary>
    ''' The language function for The Password has not been confirmed message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function NotConfirmed(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The Password has not been confirmed."
            Case 1 : Return "La password non è stata confermata."
            Case Else : Return "The Password has not been confirmed." '0
        End Select
    End Function
#End Region
#Region "Old Pwd"
    ''' <summary>
    ''' The language function for the Insert the old password message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OldPWD(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Insert the old password"
            Case 1 : Return "Inserisci la vecchia password"
            Case Else : Return "Insert the old password" '0
        End Select
    End Function
#End Region
#Region "Pwd"
    ''' <summary>
    ''' The language function for the Psw String
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PWD(ByVal LangId As Integer) As String
        ' This returns only the prefix and reads no password. The trailing space separates what
        ' the caller appends, so adding "abcd" gives "... are: abcd".
        Select Case LangId
            Case 0 : Return "The first four symbols of you password are: "
            Case 1 : Return "I primi quattro caratteri della password sono: "
            Case Else : Return "The first four symbols of you password are: " '0
        End Select
    End Function
#End Region
#Region "Already Exist"
    ''' <summary>
    ''' The language function for the The user alredy exist msg
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AlredyExist(ByVal LangId As Integer) As String
        ' This text is for a user name that already exists. The duplicate check itself is made by
        ' the caller.
        Select Case LangId
            Case 0 : Return "The user alredy exist, choose another name!"
            Case 1 : Return "L'utente esiste già, scegli un'altro nome!"
            Case Else : Return "The user alredy exist, choose another name!" '0
        End Select
    End Function
#End Region
End Module
''' <summary>
''' Texts for refused user changes. They only return words, and the admin, level and name checks
''' they describe are made by the callers.
''' </summary>
Public Module Rights
#Region "Admin"
    ''' <summary>
    ''' The language function for the you cant edit or delete the admin user msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Admin(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You cannot edit or delete the Admin user."
            Case 1 : Return "Non puoi modificare o cancellare l'utente Admin."
            Case Else : Return "You cannot edit or delete the Admin user." '0
        End Select
    End Function
#End Region
#Region "Cant Save"
    ''' <summary>
    ''' The language function for the Cant save users message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSave(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to save the users list."
            Case 1 : Return "Non hai il diritto di salvare la lista utenti."
            Case Else : Return "You don't have the right to save the users list." '0
        End Select
    End Function
#End Region
#Region "Wrong Level"
    ''' <summary>
    ''' The language function for the Your level isnt height enough error msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WrongLevel(ByVal LangId As Integer) As String
        ' Both branches describe a level that is too low to change the user. The comparison of
        ' levels is not done here.
        Select Case LangId
            Case 0 : Return "Your level isn't height enough to change this user!"
            Case 1 : Return "Non hai un livelo abbastanza elevato per cambiare questo utente!"
            Case Else : Return "Your level isn't height enough to change this user!" '0
        End Select
    End Function
#End Region
#Region "Level 0"
    ''' <summary>
    ''' The language function for the No one except Admin can be a level 0 user msg
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Level0(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "No one except Admin can be a level 0 user!"
            Case 1 : Return "Nessuno escluso Admin può essere un utente con livello 0!"
            Case Else : Return "No one except Admin can be a level 0 user!" '0
        End Select
    End Function
#End Region
#Region "EmptyName"
    ''' <summary>
    ''' The language function for the the name cant be empty msg
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EmptyName(ByVal LangId As Integer) As String
        ' The text is shown for an empty name field. The emptiness test belongs to the caller.
        Select Case LangId
            Case 0 : Return "The name field cannot be empty!"
            Case 1 : Return "Il campo nome non può essere vuoto!"
            Case Else : Return "The name field cannot be empty!" '0
        End Select
    End Function
#End Region
End Module
End Namespace

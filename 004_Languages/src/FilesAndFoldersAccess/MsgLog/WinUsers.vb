' Returns the log lines written while the Windows user is changed or reset and while Sid data are
' loaded, saved or managed, with one function per message, each choosing its text from LangID
' alone. The functions keep no state and do not depend on each other, so they can be called in any
' order and as often as needed.
Namespace FilesAndFoldersAccess.MsgLog
''' <summary>
''' Log texts of the Windows users window. 0 gives English, 1 Italian, any other ID English.
''' UserChanged and Resetted are followed by the user's name.
''' </summary>
Public Module WinUsers
    ''' <summary>
    ''' Every function below repeats the English text in Case Else, so an ID such as -1 or 2 yields
    ''' the same string as 0, and no call returns Nothing or throws.
    ''' </summary>
    Public Function ChangeUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Changing the Windows user ..."
            Case 1 : Return "Cambio dell'utente di Windows ..."
            Case Else : Return "Changing the Windows user ..." '0
        End Select
    End Function
    Public Function LoadSID(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Loading a Sid ..."
            Case 1 : Return "Caricamento di un Sid ..."
            Case Else : Return "Loading a Sid ..." '0
        End Select
    End Function
    Public Function LoadUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Loading the Windows users ..."
            Case 1 : Return "Caricamento degli utenti di Windows ..."
            Case Else : Return "Loading the Windows users ..." '0
        End Select
    End Function
    Public Function OpenSIDMan(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Opening the Sid Manager ..."
            Case 1 : Return "Apertura del Gestore Sid ..."
            Case Else : Return "Opening the Sid Manager ..." '0
        End Select
    End Function
    Public Function Reset(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Resetting the Windows user ..."
            Case 1 : Return "Reimpostazione dell'utente di Windows ..."
            Case Else : Return "Resetting the Windows user ..." '0
        End Select
    End Function
    ''' <summary>
    ''' The text ends with a colon and a space, so the name can be appended with no separator:
    ''' Resetted(0) &amp; "Admin" gives "User reset to: Admin".
    ''' </summary>
    Public Function Resetted(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "User reset to: "
            Case 1 : Return "Utente reimpostato a: "
            Case Else : Return "User reset to: " '0
        End Select
    End Function
    Public Function SaveSID(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Saving Sid data ..."
            Case 1 : Return "Salvataggio dei dati Sid ..."
            Case Else : Return "Saving Sid data ..." '0
        End Select
    End Function
    ''' <summary>
    ''' Same shape as Resetted: UserChanged(1) &amp; "Admin" gives "Utente cambiato in: Admin",
    ''' while UserChanged(7) falls to Case Else and gives "User changed to: Admin".
    ''' </summary>
    Public Function UserChanged(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "User changed to: "
            Case 1 : Return "Utente cambiato in: "
            Case Else : Return "User changed to: " '0
        End Select
    End Function
End Module
End Namespace

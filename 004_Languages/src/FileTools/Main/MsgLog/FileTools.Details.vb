' Returns the labels for a detailed listing. Four-space headings cover the files, folders and
' users lists, eight-space labels cover the permissions of items and users, and a twelve-space
' group label sits one level deeper. Code 1 yields Italian; 0 and every other code yield English.
' Most labels end in a colon and a space, so a value concatenated after them reads as that label's
' answer. Several names here, Files, Folders, Users and PCs, also exist in the Messges module of
' the same namespace.
Namespace FileTools.Main.MsgLog
Public Module Details

#Region "Header List"

    ''' <summary>
    ''' VB promotes module members to namespace scope, so an unqualified call to Files inside
    ''' FileTools.Main.MsgLog is ambiguous with Messges.Files. Write Details.Files to get this
    ''' heading, which ends in a bare colon rather than a colon and a space.
    ''' </summary>
    Public Function Files(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    List of the files:"
            Case 1
                Return "    Lista dei file:"
            Case Else
                Return "    List of the files:"
        End Select
    End Function

    Public Function Folders(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    List of the folders:"
            Case 1
                Return "    Lista delle cartelle:"
            Case Else
                Return "    List of the folders:"
        End Select
    End Function

    ''' <summary>
    ''' Heading for the users block. User entries take the eight-space labels of the Users info
    ''' region, while item entries take those of the Items info region.
    ''' </summary>
    Public Function Users(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    List of the users:"
            Case 1
                Return "    Lista degli utenti:"
            Case Else
                Return "    List of the users:"
        End Select
    End Function

#End Region

#Region "Items info"

    ''' <summary>
    ''' Each label in this region names a capability, ends in ': ' and is indented eight spaces to
    ''' sit under a list heading; appending the flag's value completes the line.
    ''' </summary>
    Public Function CanAddItems(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can add items: "
            Case 1
                Return "        Può aggiungere elementi: "
            Case Else
                Return "        Can add items: "
        End Select
    End Function

    ''' <summary>
    ''' CanEditACL and CanSeeACL are separate labels, so edit rights and view rights on the access
    ''' control list are reported as two lines.
    ''' </summary>
    Public Function CanEditACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can edit the ACL: "
            Case 1
                Return "        Può modificare l'ACL: "
            Case Else
                Return "        Can edit the ACL: "
        End Select
    End Function

    Public Function CanLoadList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can load the items list: "
            Case 1
                Return "        Può caricare la lista degli elemaneti: "
            Case Else
                Return "        Can load the items list: "
        End Select
    End Function

    Public Function CanLoadUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can load the users list: "
            Case 1
                Return "        Può caricare la lista degli utenti: "
            Case Else
                Return "        Can load the users list: "
        End Select
    End Function

    Public Function CanRemoveItems(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can remove items from the list: "
            Case 1
                Return "        Può rimuovere elementi dalla lista: "
            Case Else
                Return "        Can remove items from the list: "
        End Select
    End Function

    Public Function CanSaveList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can save the items list: "
            Case 1
                Return "        Può salvare la lista degli elementi: "
            Case Else
                Return "        Can save the items list: "
        End Select
    End Function

    Public Function CanSaveUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can save the users list: "
            Case 1
                Return "        Può salvare la lista degli utenti: "
            Case Else
                Return "        Can save the users list: "
        End Select
    End Function

    Public Function CanSeeACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can see the ACL: "
            Case 1
                Return "        Può visualizzare l'ACL: "
            Case Else
                Return "        Can see the ACL: "
        End Select
    End Function

#End Region

#Region "Users info"

    ''' <summary>
    ''' The Users info region starts here. These labels describe a user's rights and share the
    ''' eight-space indent of the Items info labels.
    ''' </summary>
    Public Function CanAutoLogIn(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Save the log-in information: "
            Case 1
                Return "        Salve le ingormazioni di log-in: "
            Case Else
                Return "        Save the log-in information: "
        End Select
    End Function

    Public Function CanChangeOthers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can change others users items: "
            Case 1
                Return "        Può cambiare gli elementi di altri utenti: "
            Case Else
                Return "        Can change others users items: "
        End Select
    End Function

    Public Function CanChangeSettings(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can change the settings: "
            Case 1
                Return "        Può cambiare le impostazioni: "
            Case Else
                Return "        Can change the settings: "
        End Select
    End Function

    ''' <summary>
    ''' Refers to the Windows user rather than an application user, as CanSeeWinUsers does further
    ''' down.
    ''' </summary>
    Public Function CanChangeWinUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can change the windows user: "
            Case 1
                Return "        Può cambiare l'utente di windows: "
            Case Else
                Return "        Can change the windows user: "
        End Select
    End Function

    ''' <summary>
    ''' Not phrased as a capability like its neighbours; whatever text is appended follows "Level: "
    ''' directly.
    ''' </summary>
    Public Function Level(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Level: "
            Case 1
                Return "        Livello: "
            Case Else
                Return "        Level: "
        End Select
    End Function

    ''' <summary>
    ''' CanPrintACL and CanPrintList split printing rights the same way the Items info region splits
    ''' ACL view and edit rights.
    ''' </summary>
    Public Function CanPrintACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can print the ACL: "
            Case 1
                Return "        Può stampare l'ACL: "
            Case Else
                Return "        Can print the ACL: "
        End Select
    End Function

    Public Function CanPrintList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can print the items list: "
            Case 1
                Return "        Può stampare la lista degli elementi: "
            Case Else
                Return "        Can print the items list: "
        End Select
    End Function

    Public Function CanRAS(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can authenticate the application as system: "
            Case 1
                Return "        Può autenticare l'applicazione come system: "
            Case Else
                Return "        Can authenticate the application as system: "
        End Select
    End Function

    Public Function CanSeeWinUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can load the windows users list: "
            Case 1
                Return "        Può caricare la lista utenti di windows: "
            Case Else
                Return "        Can load the windows users list: "
        End Select
    End Function

    ''' <summary>
    ''' Ends in ': ' like the others. As with every function here, LangID values such as -1 or 2
    ''' take the Case Else branch and return the English text.
    ''' </summary>
    Public Function CanUseSidManager(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Can use the SID Manager: "
            Case 1
                Return "        Può usare il gestore SID: "
            Case Else
                Return "        Can use the SID Manager: "
        End Select
    End Function

    ''' <summary>
    ''' Has only four spaces, one level out from the user labels, and ends in ': '; the Italian text
    ''' drops the plural and reads "PC: ". PCs also exists in Messges, so qualify the call with the
    ''' module name.
    ''' </summary>
    Public Function PCs(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    PCs: "
            Case 1
                Return "    PC: "
            Case Else
                Return "    PCs: "
        End Select
    End Function

    ''' <summary>
    ''' The eight spaces place this label under a PCs heading, and Group below, at twelve, sits one
    ''' level further in, giving a three-level layout of PC, users and group.
    ''' </summary>
    Public Function UsersPC(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Users in this PC: "
            Case 1
                Return "        Utenti in questo PC: "
            Case Else
                Return "        Users in this PC: "
        End Select
    End Function

    ''' <summary>
    ''' Twelve leading spaces make this the deepest indent among the document's labels, the same as
    ''' Check.Correct.
    ''' </summary>
    Public Function Group(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "            Group of the user: "
            Case 1
                Return "            Gruppo dell'utente: "
            Case Else
                Return "            Group of the user: "
        End Select
    End Function

#End Region

End Module
End Namespace

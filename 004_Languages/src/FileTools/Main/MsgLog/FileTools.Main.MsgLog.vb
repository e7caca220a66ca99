' Holds the general messages and file-information labels, each chosen by a language code: 1 gives
' Italian, while 0 and every other value give English. The Main region holds unindented status
' texts. The File Info region holds an unindented heading, Info, followed by four-space labels
' that end in ': ' so a value can be appended. It closes with NoInfo, which has no indent. The
' module is spelled Messges, and calls that qualify names it shares with Details, such as Files,
' Folders, Users and PCs, must use that spelling.
Namespace FileTools.Main.MsgLog
Public Module Messges

#Region "Main"

    ''' <summary>
    ''' Plain status text with no trailing separator, unlike FileType below, which ends in ': ' so
    ''' the detected kind can follow it.
    ''' </summary>
    Public Function FileSelected(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "A file has been selected"
            Case 1
                Return "Un file è stato selezionato"
            Case Else
                Return "A file has been selected"
        End Select
    End Function

    Public Function FileType(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "The kind of file you have selected is: "
            Case 1
                Return "Il tipo di file che hai selezionato è: "
            Case Else
                Return "The kind of file you have selected is: "
        End Select
    End Function

    Public Function Completed(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Completed"
            Case 1
                Return "Completato"
            Case Else
                Return "Completed"
        End Select
    End Function

    ''' <summary>
    ''' The longest text in the module and the only one that is a full description rather than a
    ''' label or status.
    ''' </summary>
    Public Function Notes(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "This program searches errors in FilesAndFoldres Access data files and try to repaire them"
            Case 1
                Return "Questo programma creca errori nei file di dati di FilesAndFolders Access e cerca di ripararli"
            Case Else
                Return "This program searches errors in FilesAndFoldres Access data files and try to repaire them"
        End Select
    End Function

#End Region

#Region "File Info"

    ''' <summary>
    ''' Ends in ': ' with no indent, so a file name appended to it forms an unindented line, while
    ''' the four-space labels of this region sit one level in.
    ''' </summary>
    Public Function Info(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Searching information for the file: "
            Case 1
                Return "Ricerca informazioni per il file: "
            Case Else
                Return "Searching information for the file: "
        End Select
    End Function

    ''' <summary>
    ''' Shares its name with Details.Files but returns different text: a four-space label ending in
    ''' ': ', where the other is a heading ending in ':'.
    ''' </summary>
    Public Function Files(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The list contains files: "
            Case 1
                Return "    La lista contiene file: "
            Case Else
                Return "    The list contains files: "
        End Select
    End Function

    Public Function Folders(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The list contains folders: "
            Case 1
                Return "    La lista contiene cartelle: "
            Case Else
                Return "    The list contains folders: "
        End Select
    End Function

    ''' <summary>
    ''' A full instruction sentence at the label indent, with no colon, so nothing needs to follow
    ''' it.
    ''' </summary>
    Public Function Details(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Click on Details for more information"
            Case 1
                Return "    Click su dettagli per ulteriori informazioni"
            Case Else
                Return "    Click on Details for more information"
        End Select
    End Function

    ''' <summary>
    ''' The Italian and English texts both end in ': ', so an appended user name is spaced the same
    ''' way in either language.
    ''' </summary>
    Public Function LastUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The last user is: "
            Case 1
                Return "    L'ultimo utente è: "
            Case Else
                Return "    The last user is: "
        End Select
    End Function

    Public Function Users(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The file contains the data of users: "
            Case 1
                Return "    Il file contine informazioni di utenti: "
            Case Else
                Return "    The file contains the data of users: "
        End Select
    End Function

    ''' <summary>
    ''' The English text ends with "of the: ", so text appended to it continues that phrase.
    ''' </summary>
    Public Function BackupDate(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The file contains a backup of the: "
            Case 1
                Return "    Il file contine un BackUp del: "
            Case Else
                Return "    The file contains a backup of the: "
        End Select
    End Function

    Public Function ACLItems(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The list contains ACL exported items: "
            Case 1
                Return "    La lista contiene elementi ACL exportati: "
            Case Else
                Return "    The list contains ACL exported items: "
        End Select
    End Function

    ''' <summary>
    ''' Like BackupDate, this label ends in ': ' and is completed by whatever text is concatenated
    ''' after it.
    ''' </summary>
    Public Function CreationDate(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The library has been create on: "
            Case 1
                Return "    La libreria è stata creata il: "
            Case Else
                Return "    The library has been create on: "
        End Select
    End Function

    Public Function Name(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Name: "
            Case 1
                Return "    Nome: "
            Case Else
                Return "    Name: "
        End Select
    End Function

    Public Function Description(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Description: "
            Case 1
                Return "    Descrizione: "
            Case Else
                Return "    Description: "
        End Select
    End Function

    Public Function PCs(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The list contains PC: "
            Case 1
                Return "    La lista contiene PC: "
            Case Else
                Return "    The list contains PC: "
        End Select
    End Function

    ''' <summary>
    ''' All three branches return identical text, so the language code has no effect on this label's
    ''' result.
    ''' </summary>
    Public Function SDDL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    SDDL: "
            Case 1
                Return "    SDDL: "
            Case Else
                Return "    SDDL: "
        End Select
    End Function

    ''' <summary>
    ''' Unindented, unlike the labels above it, so it reads as a message on its own rather than as
    ''' one field of the listing.
    ''' </summary>
    Public Function NoInfo(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "No information available"
            Case 1
                Return "Nessuna informazione disponibile"
            Case Else
                Return "No information available"
        End Select
    End Function

#End Region

End Module
End Namespace

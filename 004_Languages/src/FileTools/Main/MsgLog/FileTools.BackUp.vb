' Maps a numeric language code to a fixed message string for backup prompts and log lines. Every
' function follows the same pattern. Code 0 gives the English text and code 1 the Italian text.
' Any other value, including negatives or codes above 1, falls through Case Else to the same
' English text, so no input yields Nothing or raises an exception. The functions share no state
' and can be called in any order.
Namespace FileTools.Main.MsgLog
Public Module BackUp

#Region "BackUp"

    ''' <summary>
    ''' Case Else repeats the Case 0 text, so LangID 5 returns "Select a file" just as 0 does; a new
    ''' language needs its own Case placed before Case Else.
    ''' </summary>
    Public Function SelectFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Select a file"
            Case 1
                Return "Seleziona un file"
            Case Else
                Return "Select a file"
        End Select
    End Function

    Public Function CreateNew(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Creating a new backup file"
            Case 1
                Return "Creazione di un nuovo file di backup"
            Case Else
                Return "Creating a new backup file"
        End Select
    End Function

    Public Function Canceled(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "The operation has been canceled by the user"
            Case 1
                Return "L'operazione è stat annullata dall'utente"
            Case Else
                Return "The operation has been canceled by the user"
        End Select
    End Function

    Public Function WrongFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "The files versions are different! You mast use two files with the same version"
            Case 1
                Return "I file hanno versioni differenti! Devi usare file con la stessa versione"
            Case Else
                Return "The files versions are different! You mast use two files with the same version"
        End Select
    End Function

    ''' <summary>
    ''' The four leading spaces and the space after the colon are part of the returned text, so a
    ''' path concatenated onto the result appears indented and separated from the label.
    ''' </summary>
    Public Function InputList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Read list from: "
            Case 1
                Return "    Leggi lista da: "
            Case Else
                Return "    Read list from: "
        End Select
    End Function

    Public Function InputUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Read users list from: "
            Case 1
                Return "    Leggi lista utenti da: "
            Case Else
                Return "    Read users list from: "
        End Select
    End Function

    Public Function Output(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Save in: "
            Case 1
                Return "    Salva in: "
            Case Else
                Return "    Save in: "
        End Select
    End Function

    ''' <summary>
    ''' Ends in a space with no colon, so a file name concatenated after it continues the phrase;
    ''' unlike the labels around it, it has no leading indentation.
    ''' </summary>
    Public Function Input(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Unpacking "
            Case 1
                Return "Spacchetto "
            Case Else
                Return "Unpacking "
        End Select
    End Function

    Public Function OutputList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Save the list in: "
            Case 1
                Return "    Salvo la lista in: "
            Case Else
                Return "    Save the list in: "
        End Select
    End Function

    Public Function OutputUsers(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    Save the users list in: "
            Case 1
                Return "    Salvo la lista utenti in: "
            Case Else
                Return "    Save the users list in: "
        End Select
    End Function

#End Region

End Module
End Namespace

' Supplies the texts of individual check results, in English for code 0 and Italian for code 1,
' with any other code falling back to English. The results come in matching pairs: path found or
' not, user found or not, level right or wrong, and name unique or not. There are also four
' password outcomes. Most results are indented eight spaces, one level deeper than the four-space
' lines elsewhere in the document. Functions hold no state; each call picks a branch and returns a
' literal.
Namespace FileTools.Main.MsgLog
Public Module Check

#Region "Path"

    ''' <summary>
    ''' Pairs with PathNotFound, and both carry the same eight-space indent, so whichever outcome is
    ''' produced lines up at the same column.
    ''' </summary>
    Public Function PathOK(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The path is correct"
            Case 1
                Return "        Il percorso è coorretto"
            Case Else
                Return "        The path is correct"
        End Select
    End Function

    Public Function PathNotFound(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Unable to find the path"
            Case 1
                Return "        Impossibile trovare il percorso"
            Case Else
                Return "        Unable to find the path"
        End Select
    End Function

#End Region

#Region "user"

    ''' <summary>
    ''' Follows the same pattern as the path pair: code 1 returns Italian and any other value
    ''' returns English.
    ''' </summary>
    Public Function UserOK(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The user is correct"
            Case 1
                Return "        L'utente è cooretto"
            Case Else
                Return "        The user is correct"
        End Select
    End Function

    Public Function UserNotFound(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        Unable to find the user"
            Case 1
                Return "        Impossibile trovare l'utente"
            Case Else
                Return "        Unable to find the user"
        End Select
    End Function

    ''' <summary>
    ''' Unlike its neighbours, this text has no indentation and is phrased as a yes/no question, so
    ''' it reads as a standalone prompt rather than a nested result line.
    ''' </summary>
    Public Function ChangeUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Do you want to reset the user?"
            Case 1
                Return "Vuoi reimpostare l'utente?"
            Case Else
                Return "Do you want to reset the user?"
        End Select
    End Function

    ''' <summary>
    ''' Indented twelve spaces, one level deeper than the eight-space results around it, so it
    ''' appears nested beneath such a result line.
    ''' </summary>
    Public Function Correct(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "            Corrected"
            Case 1
                Return "            Corretto"
            Case Else
                Return "            Corrected"
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Has only four leading spaces, the same depth as the BackUp labels, so this notice is not
    ''' nested at the depth of an individual check result.
    ''' </summary>
    Public Function FunctionNotAvailable(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "    The function is not available for this kind of file"
            Case 1
                Return "    La funzione non è disponibile per questo tipo di file"
            Case Else
                Return "    The function is not available for this kind of file"
        End Select
    End Function

#Region "User Level"

    ''' <summary>
    ''' LevelOK and LevelWrong differ in English only by the capitalised NOT, and in Italian by NON,
    ''' which makes the negative case easy to spot when scanning the text.
    ''' </summary>
    Public Function LevelOK(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The level of the user is correct"
            Case 1
                Return "        Il livello dell'utente è corretto"
            Case Else
                Return "        The level of the user is correct"
        End Select
    End Function

    Public Function LevelWrong(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The level of the user is NOT correct"
            Case 1
                Return "        Il livello dell'utente NON è corretto"
            Case Else
                Return "        The level of the user is NOT correct"
        End Select
    End Function

#End Region

#Region "password"

    ''' <summary>
    ''' Four password outcomes follow, all at the same indent: not encrypted, correct, missing and
    ''' corrupted. Choosing among them happens outside these functions, which only return text.
    ''' </summary>
    Public Function NotEncrypted(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The password of the user has not been encrypted"
            Case 1
                Return "        La password dell'utente non è stata criptata"
            Case Else
                Return "        The password of the user has not been encrypted"
        End Select
    End Function

    Public Function PWDOK(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The password of the user is correct"
            Case 1
                Return "        La password dell'utente è corretta"
            Case Else
                Return "        The password of the user is correct"
        End Select
    End Function

    Public Function NoPWD(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The user dosen't have a password"
            Case 1
                Return "        L'utente non ha una password"
            Case Else
                Return "        The user dosen't have a password"
        End Select
    End Function

    Public Function WrongPWD(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The password is corrupted"
            Case 1
                Return "        La password è corrotta"
            Case Else
                Return "        The password is corrupted"
        End Select
    End Function

#End Region

#Region "User Name"

    ''' <summary>
    ''' WrongName and CorrectName are the two outcomes of a uniqueness test on the user name; the
    ''' Italian texts say "not unique" and "unique".
    ''' </summary>
    Public Function WrongName(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The user name is ambiguos!"
            Case 1
                Return "        Il nome utente non è univoco!"
            Case Else
                Return "        The user name is ambiguos!"
        End Select
    End Function

    Public Function CorrectName(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "        The user name is unambiguos"
            Case 1
                Return "        Il nome utente è univoco"
            Case Else
                Return "        The user name is unambiguos"
        End Select
    End Function

#End Region

End Module
End Namespace

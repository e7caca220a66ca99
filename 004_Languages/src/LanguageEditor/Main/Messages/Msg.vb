' Holds two message-box texts for the language editor, picked by language code: 1 gives Italian,
' while 0 and any other value give English.
Namespace LanguageEditor.Main.Messages
PUblic Module Msg
#Region "Message Box"

    ''' <summary>
    ''' Reports two failures at once, getting the data and opening the file, in a single sentence in
    ''' either language.
    ''' </summary>
    Public Function FileUnopened(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Unable to obtain the data, unable to open the file!"
            Case 1
                Return "Impossibile ottenere i dati, impossibile aprire il file!"
            Case Else
                Return "Unable to obtain the data, unable to open the file!"
        End Select
    End Function

    Public Function SelectALang(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "You must select a language from the list."
            Case 1
                Return "Devi selezionare una lingua dalla lista."
            Case Else
                Return "You must select a language from the list."
        End Select
    End Function

#End Region
End Module
End Namespace

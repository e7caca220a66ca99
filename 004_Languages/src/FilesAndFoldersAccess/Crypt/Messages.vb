Namespace FilesAndFoldersAccess.Crypt
    Public Module Messages
        ''' <summary>
        ''' The message shown when the crypt cannot encrypt or decrypt.
        ''' </summary>
        ''' <param name="LangID">ID of the selected language(see Languages.FilesAndFoldersAccess.LangID).</param>
        Public Function NotCryptable(ByVal LangID As Integer)
            Select Case LangID
                Case 0
                    Return "Unable to process the text!"
                Case 1
                    Return "Impossibile processare il testo!"
                Case Else
                    Return "Unable to process the text!"
            End Select
        End Function
    End Module
End Namespace

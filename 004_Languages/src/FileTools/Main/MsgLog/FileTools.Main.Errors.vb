' Gives the two error texts about the selected file, in English for code 0 or any unmatched code
' and in Italian for code 1.
Namespace FileTools.Main.MsgLog
Public Module Errors

#Region "Errors"

    Public Function NoFileSelected(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "You must select a file!"
            Case 1
                Return "Devi selezionare un file!"
            Case Else
                Return "You must select a file!"
        End Select
    End Function

    ''' <summary>
    ''' Neither text has leading spaces, so these errors stand apart from the indented lines built
    ''' by the other modules.
    ''' </summary>
    Public Function NotFFAFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "The file isn't a FilesAndFoldres Access File!"
            Case 1
                Return "Il file non è un file di FilesAndFolders Access!"
            Case Else
                Return "The file isn't a FilesAndFoldres Access File!"
        End Select
    End Function

#End Region

End Module
End Namespace

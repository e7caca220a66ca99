' Gives the titles asking the user to pick a SID library file to load or save, in English for code
' 0 or any unmatched code and in Italian for code 1.
Namespace FilesAndFoldersAccess.SidManager.Messages
Public Module DialogBoxes

#Region "Message Box"

    Public Function LoadTitle(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Select a Sid Library file to load"
            Case 1
                Return "Seleziona il file di libreria Sid da caricare"
            Case Else
                Return "Select a Sid Library file to load"
        End Select
    End Function

    ''' <summary>
    ''' LoadTitle and SaveTitle are the only two texts here, and both Case Else branches repeat Case
    ''' 0.
    ''' </summary>
    Public Function SaveTitle(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Select a file in whitch save the library"
            Case 1
                Return "Seleziona un file in cui salvare la libreria"
            Case Else
                Return "Select a file in whitch save the library"
        End Select
    End Function

#End Region

End Module
End Namespace

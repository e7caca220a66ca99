Namespace FilesAndFoldersAccess.MsgLog
''' <summary>
''' Log texts used by every window. 0 gives English, 1 Italian, any other ID English.
''' </summary>
Public Module General
    Public Function ErrorOcc(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "An error occurred!"
            Case 1 : Return "Si è verificato un errore!"
            Case Else : Return "An error occurred!" '0
        End Select
    End Function
    Public Function Completed(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Completed."
            Case 1 : Return "Completato."
            Case Else : Return "Completed." '0
        End Select
    End Function
End Module
End Namespace

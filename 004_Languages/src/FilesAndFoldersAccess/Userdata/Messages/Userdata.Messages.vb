' Returns the warning text for when no user is selected, in Italian for language code 1 and in
' English for 0 or any other value.
Namespace FilesAndFoldersAccess.Userdata.Messages
Public Module Msg

#Region "Message Box"

    Public Function SelectUser(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "You have to select an user!"
            Case 1
                Return "Non è stato selezionato alcun usente!"
            Case Else
                Return "You have to select an user!"
        End Select
    End Function

#End Region

End Module
End Namespace

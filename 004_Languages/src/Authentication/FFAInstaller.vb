' Returns the invalid CD key message for a language ID: 1 gives Italian, while 0 and every other
' ID give English.
Namespace Authentication
Public Module FFAInstaller

    Public Function WrongDisc(ByVal LangID As Integer) As String
        Select Case LangID
            Case Is = 0
                Return "The CD Key is not valid!"
            Case Is = 1
                Return "Il CD Key non è valido!"
            Case Else
                Return "The CD Key is not valid!"
        End Select
    End Function
End Module
End Namespace

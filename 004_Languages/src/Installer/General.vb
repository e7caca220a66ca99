' Supplies the exit-confirmation prompt for a language ID: 0 is English and 1 is Italian, and any
' other ID yields an empty string.
Namespace Installer

Public Module General

    Public Function CloseMsg(ByVal LangID As Integer) As String
        Select Case LangID
            Case Is = 0
                Return "Do you really want exit?"
            Case Is = 1
                Return "Vuoi davvero uscire?"
            Case Else
                Return ""
        End Select
    End Function

End Module

End Namespace

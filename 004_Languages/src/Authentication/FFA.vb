' Maps a numeric language ID to the wrong-disc error message: 0 returns English and 1 returns
' Italian, and any other ID falls back to English.
Namespace Authentication
Public Module FFA

    Public Function WrongDisc(ByVal LangID As Integer) As String
        Select Case LangID
            Case Is = 0
                Return "This isn't the disc on which you have installed this software!"
            Case Is = 1
                Return "Questo non è il disco su cui hai installato il software!"
            Case Else
                Return "This isn't the disc on which you have installed this software!"
        End Select
    End Function

End Module
End Namespace

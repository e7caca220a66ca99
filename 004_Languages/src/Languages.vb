''' <summary>
''' Returns language names whose array index equals the LangID each message function accepts.
''' </summary>
Public Module Languages

    Private Langs() As String = {"English", "Italiano"}

    Public Function AvvLang() As String()
        Return Langs
    End Function

End Module

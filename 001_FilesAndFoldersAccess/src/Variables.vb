''' <summary>
''' The values that Crypt (shared with the installer, which keeps them here too) reads by name.
''' </summary>
Friend Module Variables
    ''' <summary>
    ''' The language of the program's messages.
    ''' </summary>
    Public ReadOnly Property Lang() As Integer
        Get
            Return frmmain.LangID
        End Get
    End Property
End Module

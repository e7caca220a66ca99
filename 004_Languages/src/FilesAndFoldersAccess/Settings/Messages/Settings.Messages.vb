' Provides message-box texts for the settings area, chosen by language code: 1 gives Italian,
' while 0 and any other value give English. A module with the same name exists in the SidManager
' namespace, so code importing both namespaces must qualify DialogBoxes.
Namespace FilesAndFoldersAccess.Settings.Messages
Public Module DialogBoxes

#Region "Message Box"

    Public Function RAS(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0
                Return "The application is running as system. You cannot change the settings now."
            Case 1
                Return "L'applicazione è in esecuzione come system. Non puoi cambiate le impostazioni adesso."
            Case Else
                Return "The application is running as system. You cannot change the settings now."
        End Select
    End Function

    ''' <summary>
    ''' Phrased as a yes/no question, so it fits a message box offering Yes and No buttons.
    ''' </summary>
    Public Function ReBoot(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0
                Return "You must reboot windows! Click yes to do it now."
            Case 1
                Return "Devi riavviare windows! Click si per farlo adesso."
            Case Else
                Return "You must reboot windows! Click yes to do it now."
        End Select
    End Function
#End Region

End Module
End Namespace

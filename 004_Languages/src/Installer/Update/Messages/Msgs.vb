Namespace Installer.Update.Messages
''' <summary>
''' Messages for the updater. Each returns English for 0 and for any ID without its own Case.
''' </summary>
Public Module Msgs
    ''' <summary>
    ''' Return the language string for the text:"The update has been completed!".
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    Public Function Completed(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The update has been completed!"
            ' VB string literals are delimited only by double quotes, so the apostrophe needs no
            ' escaping.
            Case 1 : Return "L'aggiornamento è stato completato!"
            Case Else : Return "The update has been completed!" '0
        End Select
    End Function
    ''' <summary>
    ''' Return the language string for the text: "The application is not installed!".
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    Public Function AppNotInstalled(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The application is not installed!"
            Case 1 : Return "L'applicazione non è installata!"
            Case Else : Return "The application is not installed!" '0
        End Select
    End Function
    ''' <summary>
    ''' Return the language string for the text: "Unable to update the data!".
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    Public Function NotUpdated(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Unable to update the data!"
            Case 1 : Return "Impossibile aggiornare i dati!"
            Case Else : Return "Unable to update the data!" '0
        End Select
    End Function
End Module
End Namespace

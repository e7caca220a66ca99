Namespace FilesAndFoldersAccess.Main.RunAsSystem
''' <summary>
''' Messages for running the application as system. The module name is shared with other DialogBoxes
''' modules, so qualify it by namespace.
''' </summary>
Public Module DialogBoxes
#Region "Note"
    ''' <summary>
    ''' The language function for the note of a function that reboot the application
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Note(ByVal LangId As Integer) As String
        ' vbCrLf is the Windows carriage-return and line-feed pair. The third and fourth sentences
        ' are concatenated with no vbCrLf between them, so they appear on one line.
        Select Case LangId
            Case 0 : Return "Note:" & vbCrLf & "This process requires the reboot of the application." & vbCrLf & "This command will automatically reboot the application but it needs time (max 60 seconds)." & "Wait for the program to start! When the program strarts you will see a black window appears and then the main window."
            Case 1 : Return "Nota:" & vbCrLf & "Questo processo richiede il riavvio dell'applicazione." & vbCrLf & "Questo comando riavvia automaticamente l'applicazione ma gli serve tempo (max 60 secondi)." & "Asspetta che il programma parta! Quando il programma sarà partito vedrai apparire una finestra nera e poi la finestra principale."
            ' Case Else builds its own text and does not reuse Case 0, so an edit to the English
            ' note must be repeated here.
            Case Else : Return "Note:" & vbCrLf & "This process requires the reboot of the application." & vbCrLf & "This command will automatically reboot the application but it needs time (max 60 seconds)." & "Wait for the program to start! When the program strarts you will see a black window appears " & "and then the main window." '0
        End Select
    End Function
#End Region
#Region "Wait"
    ''' <summary>
    ''' The language function for the wait message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Wait(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Wait while the program is loading ..."
            Case 1 : Return "Aspetta mentre il programma carica ..."
            Case Else : Return "Wait while the program is loading ..." '0
        End Select
    End Function
#End Region
#Region "AlredySys"
    ''' <summary>
    ''' The language function for the Alredy Sys message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function AlredySys(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The program is alredy running as system!"
            Case 1 : Return "Il programma sta già operando come SYSTEM!"
            Case Else : Return "The program is alredy running as system!" '0
        End Select
    End Function
#End Region
#Region "FFARASDisabled"
    ''' <summary>
    ''' The language function for the "The process reqiured for this operation is not running!" msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FFARASDisabled(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The process reqiured for this operation is not running!"
            Case 1 : Return "Il processo richiesto per questa operazione non è in esequzione!"
            Case Else : Return "The process reqiured for this operation is not running!" '0
        End Select
    End Function
#End Region
#Region "WhichOne"
    ''' <summary>
    ''' The language function for the Which one program msg
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WhichOne(ByVal LangId As Integer) As String
        ' psexec.exe is named literally in both languages. vbCrLf splits the notice from the yes
        ' or no question that follows it.
        Select Case LangId
            Case 0 : Return "The psexec.exe file has been found on your pc!" & vbCrLf & "Do you want to authenticate the application with this system?"
            Case 1 : Return "Il file psexec.exe è stato trovato sul tuo pc!" & vbCrLf & "Vuoi autenticare l'applicazione con questo sistema?"
            Case Else : Return "The psexec.exe file has been found on your pc!" & vbCrLf & "Do you want to authenticate the application with this system?" '0
        End Select
    End Function
#End Region
End Module
End Namespace

Namespace FilesAndFoldersAccess.NewRule.Messages
Public Module Rules
#Region "Do Add"
    ''' <summary>
    ''' The language function fort the "If you add this rule you will never be able to use this file\folder again or to change it! Are you sure you want to add this rule?" Msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoAdd(ByVal LangId As Integer) As String
        ' VB has no escape sequences, so "\" in "file\folder" prints as a literal backslash. The
        ' text ends in a question expecting a yes or no answer.
        Select Case LangId
            Case 0 : Return "If you add this rule you will never be able to use this file\folder again or to change it! Are you sure you want to add this rule?"
            Case 1 : Return "Se aggiungi questa regola non sarai mai più in grado di usare questo file\cartella o di cambiarlo! Sei sicuro di voler aggiungere questa regola?"
            Case Else : Return "If you add this rule you will never be able to use this file\folder again or to change it! Are you sure you want to add this rule?" '0
        End Select
    End Function
#End Region
End Module
End Namespace

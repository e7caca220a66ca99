Namespace FilesAndFoldersAccess.WinUsers.Messages
''' <summary>
''' Dialog texts for the Windows users view. OpenTitle and SaveTitle share names with
''' ACLEditor.Messages.DialogBoxes, so an unqualified DialogBoxes.OpenTitle is ambiguous when both
''' namespaces are imported.
''' </summary>
Public Module DialogBoxes
#Region "Open Dialog"
    ''' <summary>
    ''' The language function for dialog box to open a file
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OpenTitle(ByVal LangId As Integer) As String
        ' The open title asks for a Sid file, while SaveTitle below asks for any file.
        Select Case LangId
            Case 0 : Return "Select a Sid File"
            Case 1 : Return "Seleziona un file Sid"
            Case Else : Return "Select a Sid File" '0
        End Select
    End Function
#End Region
#Region "Save Dialog"
    ''' <summary>
    ''' The language function for the dialog box to save a file
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveTitle(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Select a File"
            Case 1 : Return "Seleziona un file"
            Case Else : Return "Select a File" '0
        End Select
    End Function
#End Region
#Region "Select One"
    ''' <summary>
    ''' The language function for the select one msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SelectUser(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Select an user!"
            Case 1 : Return "Seleziona un utente!"
            Case Else : Return "Select an user!" '0
        End Select
    End Function
#End Region
#Region "Cant Change"
    ''' <summary>
    ''' The language function for the Cant change user message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantChange(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the righs to change the user!"
            Case 1 : Return "Non hai i diritti di cambiare l'utente!"
            Case Else : Return "You don't have the righs to change the user!" '0
        End Select
    End Function
#End Region
#Region "Cant Use Sid"
    ''' <summary>
    ''' The language function for the Cant use sid manager message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantUseSid(ByVal LangId As Integer) As String
        ' This refers to the Sid Manager, whose field labels come from
        ' SidManager.Messages.Library.
        Select Case LangId
            Case 0 : Return "You don't have the righs to use the Sid Manager!"
            Case 1 : Return "Non hai i diritti di usare il Gestore Sid!"
            Case Else : Return "You don't have the righs to use the Sid Manager!" '0
        End Select
    End Function
#End Region
End Module
End Namespace

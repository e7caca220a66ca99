Namespace FilesAndFoldersAccess.LogIn.Messages
''' <summary>
''' Users shares its name with the module in MsgLog. Wrong names both fields at once and does not
''' say which one failed.
''' </summary>
Public Module Users
#Region "CantFind"
    ''' <summary>
    ''' The language function for the cant find msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantFind(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Unable to find the user."
            Case 1 : Return "Impossibile trovate l'utente."
            Case Else : Return "Unable to find the user." '0
        End Select
    End Function
#End Region
#Region "Wrong"
    ''' <summary>
    ''' The language function for the Wrong name or password error message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Wrong(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "The name or the password are not correct."
            Case 1 : Return "Il nome o la password sono sbagliati."
            Case Else : Return "The name or the password are not correct." '0
        End Select
    End Function
#End Region
End Module
End Namespace

Namespace FilesAndFoldersAccess.SidManager.Messages
''' <summary>
''' Field labels for the Sid Manager. Each ends in ": " so a value can be appended directly, as in
''' strName(0) followed by a value giving "Name: " then the value.
''' </summary>
Public Module Library
#Region "strName"
    ''' <summary>
    ''' The language function for the strName string.
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strName(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Name: "
            Case 1 : Return "Nome: "
            Case Else : Return "Name: " '0
        End Select
    End Function
#End Region
#Region "strDescription"
    ''' <summary>
    ''' The language function for the strDescription string.
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function strDescription(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Description: "
            Case 1 : Return "Descrizione: "
            Case Else : Return "Description: " '0
        End Select
    End Function
#End Region
#Region "CreationDate"
    ''' <summary>
    ''' The language function for the Creation date string.
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CreationDate(ByVal LangID As Integer) As String
        ' Case Else returns the English text, as every other function here does.
        Select Case LangID
            Case 0 : Return "Creation date: "
            Case 1 : Return "Data creazione: "
            Case Else : Return "Creation date: " 'Deafult
        End Select
    End Function
#End Region
End Module
End Namespace

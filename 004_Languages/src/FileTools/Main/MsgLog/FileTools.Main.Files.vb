' Returns the descriptive names of file kinds. Each ends in "Version " or "Versione ", so a
' version number concatenated onto the result completes the name. Code 1 selects Italian; 0 and
' any other code select English. None of these strings is indented.
Namespace FileTools.Main.MsgLog
Public Module FilesNames

#Region "Current files names"

    ''' <summary>
    ''' For example, concatenating a version of 2 onto List(1) gives "Lista elementi, Versione 2",
    ''' while List(7) gives "Items list, Version 2".
    ''' </summary>
    Public Function List(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Items list, Version "
            Case 1
                Return "Lista elementi, Versione "
            Case Else
                Return "Items list, Version "
        End Select
    End Function

    Public Function UsersList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "Users list file, Version "
            Case 1
                Return "File di lista utenti, Versione "
            Case Else
                Return "Users list file, Version "
        End Select
    End Function

    Public Function SidFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "SID File, Version "
            Case 1
                Return "File SID, Versione "
            Case Else
                Return "SID File, Version "
        End Select
    End Function

    ''' <summary>
    ''' SidLibFile and SidFile name separate kinds, and only the library one mentions the SID
    ''' Manager.
    ''' </summary>
    Public Function SidLibFile(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "SID Manager library, Version "
            Case 1
                Return "Lireria del gestore di SID, Versione "
            Case Else
                Return "SID Manager library, Version "
        End Select
    End Function

    Public Function ACLList(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "ACL exported list, Version "
            Case 1
                Return "Lista ACL esportata, Versione "
            Case Else
                Return "ACL exported list, Version "
        End Select
    End Function

    ''' <summary>
    ''' Shares its name with the BackUp module in this namespace, so calling it as FilesNames.BackUp
    ''' makes clear which is meant.
    ''' </summary>
    Public Function BackUp(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                Return "FilesAndFoders Access BackUp file, Version "
            Case 1
                Return "File di BackUp di FilesAndFolders Access, Versione "
            Case Else
                Return "FilesAndFoders Access BackUp file, Version "
        End Select
    End Function

#End Region

End Module
End Namespace

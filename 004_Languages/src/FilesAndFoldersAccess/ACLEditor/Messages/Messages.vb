Namespace FilesAndFoldersAccess.ACLEditor.Messages
''' <summary>
''' Messages for the ACL editor. Its CantSave has the same name as Main.Messages.List.CantSave, but
''' the Italian wording differs, so the two are not interchangeable.
''' </summary>
Public Module List
#Region "Cant Change"
    ''' <summary>
    ''' The language function for the List can be changed only by its adder
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantChange(ByVal LangId As Integer) As String
        ' The Italian text translates "adder" as owner, in line with Print.Heading.Adder.
        Select Case LangId
            Case 0 : Return "The List can be change only by it's adder."
            Case 1 : Return "La lista può essere cambiata solo dal suo proprietario."
            Case Else : Return "The List can be change only by it's adder." '0
        End Select
    End Function
#End Region
#Region "Cant Save"
    ''' <summary>
    ''' The language function for the Cant save list message
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantSave(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "You don't have the right to save the list."
            Case 1 : Return "Non hai i diritti necessari per salvare la lista."
            Case Else : Return "You don't have the right to save the list." '0
        End Select
    End Function
#End Region
End Module
''' <summary>
''' Rules has the same name as the module in NewRule.Messages, so qualify by namespace when both are
''' imported.
''' </summary>
Public Module Rules
#Region "Do Edit"
    ''' <summary>
    ''' The language function for the are you sure you want to edit the rule msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoEdit(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Are you sure you want to edit the rule?"
            Case 1 : Return "Sei sicuro di voler modificare la regola?"
            Case Else : Return "Are you sure you want to edit the rule?" '0
        End Select
    End Function
#End Region
#Region "Do Delete"
    ''' <summary>
    ''' The language function for the are you sure you want to delete the rule msg.
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DoDelete(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Are you sure you want to delete the rule?"
            Case 1 : Return "Sei sicuro di voler cancellare la regola?"
            Case Else : Return "Are you sure you want to delete the rule?" '0
        End Select
    End Function
#End Region
#Region "User Sid"
    ''' <summary>
    ''' The language function for the User Sid string
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function UserSid(ByVal LangId As Integer) As String
        ' The text ends in a colon with no trailing space, so anything appended is joined directly
        ' unless the caller adds a separator. It only states that the Sid will be copied, and no
        ' copying happens here.
        Select Case LangId
            Case 0 : Return "The user Sid is(it will be automatically copied):"
            Case 1 : Return "Il Sid dell'utente è(verrà automaticamente copiato):"
            Case Else : Return "The user Sid is(it will be automatically copied):" '0
        End Select
    End Function
#End Region
End Module
''' <summary>
''' These are dialog titles for saving and loading an ACL. WinUsers.Messages.DialogBoxes defines
''' functions with the same names and different texts.
''' </summary>
Public Module DialogBoxes
#Region "Save Dialog"
    ''' <summary>
    ''' The language function for Open a dialog window to select the file in which save the ACL
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function SaveTitle(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Select the file in which save the ACL"
            Case 1 : Return "Seleziona il file in cui salvare la ACL"
            Case Else : Return "Select the file in which save the ACL" '0
        End Select
    End Function
#End Region
#Region "Open Dialog"
    ''' <summary>
    ''' The language function for Open a dialog window to select the file to load
    ''' </summary>
    ''' <param name="LangId">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function OpenTitle(ByVal LangId As Integer) As String
        Select Case LangId
            Case 0 : Return "Select the file to load"
            Case 1 : Return "Seleziona il file da caricare"
            Case Else : Return "Select the file to load" '0
        End Select
    End Function
#End Region
End Module
End Namespace

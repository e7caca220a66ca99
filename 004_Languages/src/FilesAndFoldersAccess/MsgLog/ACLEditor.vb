' Each public function returns one fixed log line for a step of the access editor, chosen by a
' Select Case on LangID, so a caller passes the current language ID and writes the result to the
' log. The functions read nothing but their argument, share no state and need no order of calls.
' Texts ending in ' ...' read as a step that is starting, and texts ending in '.' as one that has
' finished, as with TrySaveACL and ACLSaved.
Namespace FilesAndFoldersAccess.MsgLog
''' <summary>
''' Log texts of the access editor. 0 gives English, 1 Italian, any other ID English.
''' OwnerChanged and UserSID are followed by a value.
''' </summary>
Public Module ACLEditor
    ''' <summary>
    ''' The Case Else text is a literal copy of the Case 0 text, marked by the trailing '0 comment,
    ''' so changing an English message means editing both branches, or IDs such as 2 or -1 keep the
    ''' old wording.
    ''' </summary>
    Public Function ACLSaved(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "ACL saved."
            Case 1 : Return "ACL salvata."
            Case Else : Return "ACL saved." '0
        End Select
    End Function
    Public Function AddRule(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Adding a rule ..."
            Case 1 : Return "Aggiunta di una regola ..."
            Case Else : Return "Adding a rule ..." '0
        End Select
    End Function
    Public Function ChangeOwner(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Changing the owner ..."
            Case 1 : Return "Cambio del proprietario ..."
            Case Else : Return "Changing the owner ..." '0
        End Select
    End Function
    Public Function EditRule(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Editing a rule ..."
            Case 1 : Return "Modifica di una regola ..."
            Case Else : Return "Editing a rule ..." '0
        End Select
    End Function
    Public Function Export(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Exporting the ACL ..."
            ' The apostrophe in dell'ACL lies inside the string literal, so it is part of the
            ' Italian text; only an apostrophe after the closing quote, as in '0, starts a VB
            ' comment.
            Case 1 : Return "Esportazione dell'ACL ..."
            Case Else : Return "Exporting the ACL ..." '0
        End Select
    End Function
    Public Function Import(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Importing an ACL ..."
            Case 1 : Return "Importazione di un'ACL ..."
            Case Else : Return "Importing an ACL ..." '0
        End Select
    End Function
    Public Function LoadACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Loading the ACL ..."
            Case 1 : Return "Caricamento dell'ACL ..."
            Case Else : Return "Loading the ACL ..." '0
        End Select
    End Function
    ''' <summary>
    ''' The trailing colon and space let a value be joined straight on, with no extra separator from
    ''' the caller.
    ''' </summary>
    Public Function OwnerChanged(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Owner changed to: "
            Case 1 : Return "Proprietario cambiato in: "
            Case Else : Return "Owner changed to: " '0
        End Select
    End Function
    Public Function RemoveRule(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Removing a rule ..."
            Case 1 : Return "Rimozione di una regola ..."
            Case Else : Return "Removing a rule ..." '0
        End Select
    End Function
    Public Function TrySaveACL(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Saving the ACL ..."
            Case 1 : Return "Salvataggio dell'ACL ..."
            Case Else : Return "Saving the ACL ..." '0
        End Select
    End Function
    ''' <summary>
    ''' Unlike OwnerChanged, this text ends in a colon with no trailing space, so any space before
    ''' an appended SID has to be supplied by the caller.
    ''' </summary>
    Public Function UserSID(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "User SID shown:"
            Case 1 : Return "SID dell'utente mostrato:"
            Case Else : Return "User SID shown:" '0
        End Select
    End Function
End Module
End Namespace

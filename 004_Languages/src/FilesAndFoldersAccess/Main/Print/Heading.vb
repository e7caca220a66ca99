Namespace FilesAndFoldersAccess.Main.Print
''' <summary>
''' Labels for the printed list. PCName, DateS and Page end in ": " so a value can follow directly.
''' Name, Path, Type and the rest are bare column titles.
''' </summary>
Public Module Heading
#Region "PCName"
    ''' <summary>
    ''' The language function for the PC name String.
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function PCName(ByVal LangID As Integer) As String
        ' For example, PCName(1) followed by a machine name gives "Nome PC: " and then the name,
        ' with the separating space already supplied.
        Select Case LangID
            Case 0 : Return "PC Name: "
            Case 1 : Return "Nome PC: "
            Case Else : Return "PC Name: " '0
        End Select
    End Function
#End Region
#Region "DateS"
    ''' <summary>
    ''' The language function for the Date String.
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DateS(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Date: "
            Case 1 : Return "Data: "
            Case Else : Return "Date: " '0
        End Select
    End Function
#End Region
#Region "Page"
    ''' <summary>
    ''' The language function for the Page String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Page(ByVal LangID As Integer) As String
        ' The trailing space lets a page number be appended directly, giving "Page: " followed by
        ' the number.
        Select Case LangID
            Case 0 : Return "Page: "
            Case 1 : Return "Pagina: "
            Case Else : Return "Page: " '0
        End Select
    End Function
#End Region
#Region "Name"
    ''' <summary>
    ''' The language function for the Name String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Name(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Name"
            Case 1 : Return "Nome"
            Case Else : Return "Name" '0
        End Select
    End Function
#End Region
#Region "Path"
    ''' <summary>
    ''' The language function for the Path String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Path(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Path"
            Case 1 : Return "Percorso"
            Case Else : Return "Path" '0
        End Select
    End Function
#End Region
#Region "Type"
    ''' <summary>
    ''' The language function for the Type String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Type(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Type"
            Case 1 : Return "Tipo"
            Case Else : Return "Type" '0
        End Select
    End Function
#End Region
#Region "ACLEl"
    ''' <summary>
    ''' The language function for the ACL Elements String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ACLEl(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "ACL Elements"
            Case 1 : Return "Elementi ACL"
            Case Else : Return "ACL Elements" '0
        End Select
    End Function
#End Region
#Region "Adder"
    ''' <summary>
    ''' The language function for the Adder String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Adder(ByVal LangID As Integer) As String
        ' The Italian branch renders Adder as the owner term rather than literally. ACLEditor's
        ' CantChange uses the same idea, so the two texts read consistently.
        Select Case LangID
            Case 0 : Return "Adder"
            Case 1 : Return "Propietario"
            Case Else : Return "Adder" '0
        End Select
    End Function
#End Region
#Region "EventN"
    ''' <summary>
    ''' The language function for the "Event" String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EventN(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "Event"
            Case 1 : Return "Evento"
            Case Else : Return "Event" '0
        End Select
    End Function
#End Region
#Region "EventID"
    ''' <summary>
    ''' The language function for the "Event ID" String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function EventID(ByVal LangID As Integer) As String
        ' The Italian text puts "ID" first, so this title cannot be built by appending a suffix to
        ' EventN.
        Select Case LangID
            Case 0 : Return "Event ID"
            Case 1 : Return "ID Evento"
            Case Else : Return "Event ID" '0
        End Select
    End Function
#End Region
#Region "User"
    ''' <summary>
    ''' The language function for the "User" String
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function User(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0 : Return "User"
            Case 1 : Return "Utente"
            Case Else : Return "User" '0
        End Select
    End Function
#End Region
#Region "CantPrint"
    ''' <summary>
    ''' The language function for the Cant print message
    ''' </summary>
    ''' <param name="LangID">0:English; 1:Italiano</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function CantPrint(ByVal LangID As Integer) As String
        ' This only returns the refusal text, and the rights check is made elsewhere.
        Select Case LangID
            Case 0 : Return "You don't have the rights to print the list!"
            Case 1 : Return "Non hai i diritti necessari a stampare la lista!"
            Case Else : Return "You don't have the rights to print the list!" '0
        End Select
    End Function
#End Region
End Module
End Namespace

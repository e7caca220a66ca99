' Declares the kinds of file the tool recognises and the structures that are read and written as
' whole files. Records nest by version: an item carries the user who added it, and a backup
' carries a list and a users list of the same version. Newer user records narrow to older ones
' through CType operators, which copy the twelve fields the versions share and drop the rest.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form

    Public Delegate Sub UpdateCompletedEventHandler()

    ''' <summary>Kinds and versions of the files this tool reads.</summary>
    Public Enum FileTypes
        ''' <summary>
        ''' Unknown is 0, the enum default, so a FileTypes variable that has not been set reads as
        ''' Unknown.
        ''' </summary>
        Unknown = 0
        ''' <summary>
        ''' List, users and backup kinds each take four consecutive numbers with the oldest version
        ''' first, so List2_0 is 4, UsersList2_0 is 8 and BackUp2_0 is 12.
        ''' </summary>
        List1_0 = 1
        List1_1 = 2
        List1_2 = 3
        List2_0 = 4
        UsersList1_0 = 5
        UsersList1_1 = 6
        UsersList1_2 = 7
        UsersList2_0 = 8
        BackUp1_0 = 9
        BackUp1_1 = 10
        BackUp1_2 = 11
        BackUp2_0 = 12
        ''' <summary>
        ''' The ACL, library and SID kinds follow the three groups of four.
        ''' </summary>
        ACL1_0 = 13
        Library1_0 = 14
        Library1_1 = 15
        Sid1_0 = 16
    End Enum

#Region "Structures"
    ' Every file is one whole structure written and read with FilePut/FileGet in Binary mode, so
    ' field order and types are the file layout. The 2.0, ACL, SID and 1.1 library layouts are
    ' those of Files & Folders Access and its installer; 1.2 files use the 1.1 layouts.
    Public Structure User1_0
        Dim Name As String
        Dim PWD As String
        Dim LoadList, SaveList, AddItems, RemoveItems, SeeACL, EditACL, AutoLogIn, LoadUser, SaveUser, ChangeOther As Boolean
    End Structure
    Public Structure User1_1
        Dim Name As String
        Dim PWD As String
        Dim LoadList, SaveList, AddItems, RemoveItems, SeeACL, EditACL, AutoLogIn, LoadUser, SaveUser, ChangeOther As Boolean
        ''' <summary>The user in a 1.0 record, which holds the same fields.</summary>
        Public Shared Narrowing Operator CType(ByVal User As User1_1) As User1_0
            ' Being Narrowing, this conversion needs an explicit CType wherever Option Strict is
            ' on.
            Return New User1_0 With {.Name = User.Name, .PWD = User.PWD, .LoadList = User.LoadList, .SaveList = User.SaveList, .AddItems = User.AddItems, .RemoveItems = User.RemoveItems,
                                     .SeeACL = User.SeeACL, .EditACL = User.EditACL, .AutoLogIn = User.AutoLogIn, .LoadUser = User.LoadUser, .SaveUser = User.SaveUser, .ChangeOther = User.ChangeOther}
        End Operator
    End Structure
    Public Structure User2_0
        Dim Name As String
        Dim PWD As String
        ''' <summary>
        ''' The first twelve fields match those of 1.0 and 1.1. After them come seven more rights
        ''' and the Decimal Level, which the narrowing operators below rely on not to shift.
        ''' </summary>
        Dim LoadList, SaveList, AddItems, RemoveItems, SeeACL, EditACL, AutoLogIn, LoadUser, SaveUser, ChangeOther, RAS, SeeWinUsers, ChangeWinUser, SidManager, PrintList, PrintACL, ChangeSettings As Boolean
        Dim Level As Decimal
        ''' <summary>The user in an older record: the fields that it holds.</summary>
        Public Shared Narrowing Operator CType(ByVal User As User2_0) As User1_0
            Return New User1_0 With {.Name = User.Name, .PWD = User.PWD, .LoadList = User.LoadList, .SaveList = User.SaveList, .AddItems = User.AddItems, .RemoveItems = User.RemoveItems,
                                     .SeeACL = User.SeeACL, .EditACL = User.EditACL, .AutoLogIn = User.AutoLogIn, .LoadUser = User.LoadUser, .SaveUser = User.SaveUser, .ChangeOther = User.ChangeOther}
        End Operator
        ''' <summary>
        ''' Same field copy as the 1.0 operator. The seven added rights and Level do not survive the
        ''' conversion.
        ''' </summary>
        Public Shared Narrowing Operator CType(ByVal User As User2_0) As User1_1
            Return New User1_1 With {.Name = User.Name, .PWD = User.PWD, .LoadList = User.LoadList, .SaveList = User.SaveList, .AddItems = User.AddItems, .RemoveItems = User.RemoveItems,
                                     .SeeACL = User.SeeACL, .EditACL = User.EditACL, .AutoLogIn = User.AutoLogIn, .LoadUser = User.LoadUser, .SaveUser = User.SaveUser, .ChangeOther = User.ChangeOther}
        End Operator
    End Structure
    ''' <summary>A file or folder of a list.</summary>
    Public Structure Item1_0
        Dim Name As String
        Dim Path As String
        ''' <summary>
        ''' The whole user record, password field included, is stored inside each item.
        ''' </summary>
        Dim Adder As User1_0
    End Structure
    Public Structure Item1_1
        Dim Name As String
        Dim Path As String
        Dim Adder As User1_1
    End Structure
    Public Structure Item2_0
        Dim Name As String
        Dim Path As String
        Dim Adder As User2_0
    End Structure
    Public Structure List1_0
        ''' <summary>
        ''' Files and folders are kept in two separate arrays of items of the same version.
        ''' </summary>
        Dim Files() As Item1_0
        Dim Folders() As Item1_0
    End Structure
    Public Structure List1_1
        ''' <summary>
        ''' The 1.1 and 2.0 lists put FileVersion first. The 1.0 list has none and starts directly
        ''' with its items.
        ''' </summary>
        Dim FileVersion As String
        Dim Files() As Item1_1
        Dim Folders() As Item1_1
    End Structure
    Public Structure List2_0
        Dim FileVersion As String
        Dim Files() As Item2_0
        Dim Folders() As Item2_0
    End Structure
    Public Structure UsersList1_0
        Dim Users() As User1_0
        ''' <summary>
        ''' LastUser is a full record stored after the array, apart from Users.
        ''' </summary>
        Dim LastUser As User1_0
    End Structure
    Public Structure UsersList1_1
        Dim FileVersion As String
        Dim Users() As User1_1
        Dim LastUser As User1_1
    End Structure
    Public Structure UsersList2_0
        Dim FileVersion As String
        Dim Users() As User2_0
        Dim LastUser As User2_0
    End Structure
    Public Structure BackUp1_0
        ''' <summary>
        ''' BakDate comes before the list and the users, and unpacking reads them back in that
        ''' order.
        ''' </summary>
        Dim BakDate As Date
        Dim List As List1_0
        Dim Users As UsersList1_0
    End Structure
    Public Structure BackUp1_1
        Dim BakDate As Date
        Dim List As List1_1
        Dim Users As UsersList1_1
    End Structure
    Public Structure BackUp2_0
        Dim BakDate As Date
        Dim List As List2_0
        Dim Users As UsersList2_0
    End Structure
    ''' <summary>An ACL export (*.acl).</summary>
    Public Structure ElementACL1_0
        Dim FileVersion As String
        Dim RulesList() As RuleItem1_0
    End Structure
    Public Structure RuleItem1_0
        ''' <summary>
        ''' EventId holds FileSystemRights flags, Type says whether the rule allows or denies them,
        ''' and User is the account as text.
        ''' </summary>
        Dim EventId As System.Security.AccessControl.FileSystemRights
        Dim Type As System.Security.AccessControl.AccessControlType
        Dim User As String
    End Structure
    ''' <summary>A Windows account exported with its SID.</summary>
    Public Structure Sid1_0
        Dim PCName As String
        Dim UserName As String
        ''' <summary>
        ''' The SID is kept as raw bytes next to the computer and account names.
        ''' </summary>
        Dim Sid() As Byte
    End Structure
    ''' <summary>A SID library (*.SLib); 1.1 adds the version.</summary>
    Public Structure Library1_0
        Dim Name As String
        Dim Description As String
        Dim CreationDate As Date
        ''' <summary>
        ''' Each PC holds its own users, so a library is a two-level tree of PCs and accounts.
        ''' </summary>
        Dim PCs() As LibraryPC
    End Structure
    Public Structure Library1_1
        ''' <summary>
        ''' This is the 1.0 library layout with FileVersion added in front.
        ''' </summary>
        Dim FileVersion As String
        Dim Name As String
        Dim Description As String
        Dim CreationDate As Date
        Dim PCs() As LibraryPC
    End Structure
    Public Structure LibraryPC
        Dim Name As String
        Dim Description As String
        Dim Users() As LibraryUser
    End Structure
    Public Structure LibraryUser
        Dim Name As String
        Dim Description As String
        Dim Group As String
        Dim Sid() As Byte
    End Structure
#End Region

End Class

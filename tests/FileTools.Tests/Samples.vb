Imports FileTools.frmmain

''' <summary>
''' Writes the data files of every kind and version with FileTools' own record structures, and
''' reads them back as text to compare.
''' </summary>
Public Module Samples

    ''' <summary>"1_0", "1_1" or "2_0": the layout of a list, users file or backup (1.2 uses 1.1).</summary>
    Private Function Layout(ByVal Kind As FileTypes) As String
        Return {"1_0", "1_1", "1_1", "2_0"}((Kind - 1) Mod 4)
    End Function

    Private Function Nested(ByVal Name As String) As Type
        Return GetType(FileTools.frmmain).GetNestedType(Name)
    End Function

    ''' <summary>A record of the type with the named fields set; names the layout lacks are left out.</summary>
    Private Function Rec(ByVal T As Type, ByVal ParamArray Fields() As Object) As ValueType
        ' As ValueType, not Object: Visual Basic would hand SetValue a copy of an Object's structure.
        Dim R As ValueType = CType(Activator.CreateInstance(T), ValueType)
        For i As Integer = 0 To Fields.Length - 1 Step 2
            If T.GetField(CStr(Fields(i))) IsNot Nothing Then T.GetField(CStr(Fields(i))).SetValue(R, Fields(i + 1))
        Next
        Return R
    End Function

    Public Function Crypt(ByVal Text As String, ByVal D As Integer, ByVal Encrypt As Boolean) As String
        Dim C As New FileTools.Crypt With {.AValue = 1, .BValue = 86, .CValue = 15, .DValue = D, .MValue = 5, .QValue = 4}
        Return If(Encrypt, C.Encrypt(Text), C.Decrypt(Text))
    End Function

    ''' <summary>2.0 files keep passwords encrypted with D = index + 2.</summary>
    Private Function Pwd(ByVal Text As String, ByVal Index As Integer, ByVal L As String) As String
        Return If(L = "2_0", Crypt(Text, Index + 2, True), Text)
    End Function

    Private Function User(ByVal L As String, ByVal Name As String, ByVal Password As String, ByVal Index As Integer) As Object
        Return Rec(Nested("User" & L), "Name", Name, "PWD", Pwd(Password, Index, L), "LoadList", Name = "Admin", "SidManager", Name = "Admin", "Level", CDec(If(Name = "Admin", 0, 1)))
    End Function

    ''' <summary>Admin/Admin and bob/pw, bob last.</summary>
    Private Function Users(ByVal L As String, ByVal Version As String) As Object
        Dim A As Array = Array.CreateInstance(Nested("User" & L), 2)
        A.SetValue(User(L, "Admin", "Admin", 0), 0)
        A.SetValue(User(L, "bob", "pw", 1), 1)
        Return Rec(Nested("UsersList" & L), "FileVersion", Version, "Users", A, "LastUser", A.GetValue(1))
    End Function

    ''' <summary>
    ''' Count files and folders, added by bob, the files standing in Folder; the folders' adder has no
    ''' password, as Files &amp; Folders Access saves an adder that is not in its users file.
    ''' </summary>
    Private Function List(ByVal L As String, ByVal Version As String, ByVal Count As Integer, ByVal Folder As String) As Object
        Dim Files As Array = Array.CreateInstance(Nested("Item" & L), Count), Folders As Array = Array.CreateInstance(Nested("Item" & L), Count)
        For i As Integer = 0 To Count - 1
            Files.SetValue(Rec(Nested("Item" & L), "Name", "f" & i, "Path", Folder & "\f" & i, "Adder", User(L, "bob", "pw", i)), i)
            Folders.SetValue(Rec(Nested("Item" & L), "Name", "d" & i, "Path", Folder, "Adder", User(L, "bob", Nothing, i)), i)
        Next
        Return Rec(Nested("List" & L), "FileVersion", Version, "Files", Files, "Folders", Folders)
    End Function

    Public Function Sid() As Byte()
        Dim S As New Security.Principal.SecurityIdentifier("S-1-1-0")
        Dim B(S.BinaryLength - 1) As Byte
        S.GetBinaryForm(B, 0)
        Return B
    End Function

    Public Sub Put(ByVal Path As String, ByVal Data As ValueType)
        Dim n As Integer = FreeFile()
        FileOpen(n, Path, OpenMode.Binary)
        FilePut(n, Data)
        FileClose(n)
    End Sub

    Public Function [Get](ByVal Path As String, ByVal Data As ValueType) As Object
        Dim n As Integer = FreeFile()
        FileOpen(n, Path, OpenMode.Binary)
        FileGet(n, Data)
        FileClose(n)
        Return Data
    End Function

    ''' <summary>Writes a file of the kind to Path; lists hold Count files and folders.</summary>
    Public Sub Write(ByVal Kind As FileTypes, ByVal Path As String, Optional ByVal Count As Integer = 1)
        Dim Version As String = {"", "1.1", "1.2", "2.0"}((Kind + 3) Mod 4)
        Dim Folder As String = IO.Path.GetDirectoryName(Path)
        Select Case Kind
            Case FileTypes.List1_0 To FileTypes.List2_0 : Put(Path, List(Layout(Kind), Version, Count, Folder))
            Case FileTypes.UsersList1_0 To FileTypes.UsersList2_0 : Put(Path, Users(Layout(Kind), Version))
            Case FileTypes.BackUp1_0 To FileTypes.BackUp2_0
                Put(Path, Rec(Nested("BackUp" & Layout(Kind)), "BakDate", #5/4/2009#, "List", List(Layout(Kind), Version, Count, Folder), "Users", Users(Layout(Kind), Version)))
            Case FileTypes.ACL1_0
                Put(Path, New ElementACL1_0 With {.FileVersion = "1.0", .RulesList = {New RuleItem1_0 With {.User = "S-1-1-0"}, New RuleItem1_0 With {.User = "S-1-5-18"}}})
            Case FileTypes.Sid1_0
                Put(Path, New Sid1_0 With {.PCName = "PC1", .UserName = "Everyone", .Sid = Sid()})
            Case FileTypes.Library1_0, FileTypes.Library1_1
                Dim PCs() As LibraryPC = {New LibraryPC With {.Name = "PC1", .Description = "office", .Users = {New LibraryUser With {.Name = "Everyone", .Description = "all", .Group = "World", .Sid = Sid()}}}}
                If Kind = FileTypes.Library1_0 Then
                    Put(Path, New Library1_0 With {.Name = "Lib", .Description = "SIDs", .CreationDate = #1/2/2009#, .PCs = PCs})
                Else
                    Put(Path, New Library1_1 With {.FileVersion = "1.1", .Name = "Lib", .Description = "SIDs", .CreationDate = #1/2/2009#, .PCs = PCs})
                End If
            Case Else
                IO.File.WriteAllText(Path, "not a data file")
        End Select
    End Sub

    ''' <summary>The content of a list, users file or library as text, passwords in plain.</summary>
    Public Function Describe(ByVal Path As String, ByVal Kind As FileTypes) As String
        Dim Text As String = ""
        If Kind >= FileTypes.Library1_0 Then
            Dim D As Object = [Get](Path, Activator.CreateInstance(If(Kind = FileTypes.Library1_0, GetType(Library1_0), GetType(Library1_1))))
            Dim U As LibraryUser = D.PCs(0).Users(0)
            Return D.Name & " " & D.Description & " " & D.CreationDate & " " & D.PCs(0).Name & " " & U.Name & " " & U.Group & " " & BitConverter.ToString(U.Sid)
        End If
        Dim L As String = Layout(Kind)
        If Kind <= FileTypes.List2_0 Then
            Dim D As Object = [Get](Path, Activator.CreateInstance(Nested("List" & L)))
            For Each Items As Object In {D.Files, D.Folders}
                For i As Integer = 0 To Items.Length - 1
                    Text &= Items(i).Name & " " & Items(i).Path & " " & Items(i).Adder.Name & " " & If(L = "2_0", Crypt(Items(i).Adder.PWD, i + 2, False), Items(i).Adder.PWD) & ";"
                Next
            Next
        Else
            Dim D As Object = [Get](Path, Activator.CreateInstance(Nested("UsersList" & L)))
            For i As Integer = 0 To D.Users.Length - 1
                Text &= D.Users(i).Name & " " & If(L = "2_0", Crypt(D.Users(i).PWD, i + 2, False), D.Users(i).PWD) & " " & D.Users(i).LoadList & ";"
            Next
            Text &= "last " & D.LastUser.Name
        End If
        Return Text
    End Function

End Module

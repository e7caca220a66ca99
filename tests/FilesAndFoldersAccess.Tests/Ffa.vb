Imports System.Reflection
Imports FilesAndFolders_Access

''' <summary>
''' Runs Files &amp; Folders Access as its own start does: the data files the installer writes, in a
''' folder of their own, and the program's default windows (My.Forms).
''' </summary>
Public Module Ffa

    Private Function Forms() As Object
        Dim MyProject As Type = GetType(frmmain).Assembly.GetType("FilesAndFolders_Access.My.MyProject")
        Return MyProject.GetProperty("Forms", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
    End Function

    ''' <summary>
    ''' The program's default instance of the window Name (created on first use).
    ''' </summary>
    Public Function Window(ByVal Name As String) As Form
        Return CType(Forms().GetType().GetProperty(Name).GetValue(Forms()), Form)
    End Function

    ''' <summary>
    ''' A control or menu item of Form, by its name in the designer.
    ''' </summary>
    Public Function Part(ByVal Form As Form, ByVal Name As String) As Object
        Return Form.GetType().GetProperty(Name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(Form)
    End Function

    ''' <summary>
    ''' Clicks the menu item Name of Form.
    ''' </summary>
    Public Sub Click(ByVal Form As Form, ByVal Name As String)
        CType(Part(Form, Name), ToolStripItem).PerformClick()
    End Sub

    ''' <summary>
    ''' Runs Action on Form once its Load has ended: at once, or, while an error window raised by its
    ''' Load is open, when Form is shown.
    ''' </summary>
    Public Sub AfterLoad(ByVal Form As Form, ByVal Action As Action)
        If Application.OpenForms.Cast(Of Form)().Any(Function(f) TypeName(f) = "MsgError") Then
            AddHandler Form.Shown, Sub() Form.BeginInvoke(Action)
        Else
            Action()
        End If
    End Sub

    ''' <summary>
    ''' Answers an open or save file window with the file Path.
    ''' </summary>
    Public Sub ChooseFile(ByVal Form As Form, ByVal Path As String)
        For Each c As Control In Form.Controls
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = Path : Exit For
        Next
        Dialogs.Click(Form, If(Form.Controls.Cast(Of Control)().Any(Function(c) c.Text = "Save"), "Save", "Open"))
    End Sub

    ''' <summary>
    ''' Writes Users.FFA (Admin/Admin with the installer's rights), List.FFA (with Files missing files
    ''' added by Admin) and BIG.FFA (the BUILTIN Users group ticked) into a new folder and returns it.
    ''' </summary>
    Public Function WriteData(Optional ByVal Files As Integer = 0) As String
        Dim Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "ffa-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(Dir)
        Dim Users As New frmmain.UsersList With {.FileVersion = "2.0"}
        ReDim Users.Users(0)
        With Users.Users(0)
            .Name = "Admin"
            .PWD = New Crypt With {.MValue = 5, .QValue = 4, .AValue = 1, .BValue = 86, .CValue = 15, .DValue = 2}.Encrypt("Admin")
            .AddItems = True : .EditACL = True : .LoadList = True : .RemoveItems = True : .SaveList = True : .SeeACL = True
            .LoadUser = True : .SaveUser = True : .ChangeSettings = True : .ChangeWinUser = True : .PrintACL = True
            .PrintList = True : .SeeWinUsers = True : .SidManager = True
        End With
        Users.LastUser = Users.Users(0)
        Dim List As New frmmain.List With {.FileVersion = "2.0"}
        ReDim List.Files(Files - 1)
        For i As Integer = 0 To Files - 1
            List.Files(i) = New frmmain.File With {.Name = "file" & i & ".txt", .Path = IO.Path.Combine(Dir, "missing folder with a long name", "file" & i & ".txt"), .Adder = Users.Users(0)}
        Next
        ReDim List.Folders(-1)
        Dim BIG As New frmwinusers.BuiltInGroups With {.FileVersion = "1.0", .Users = True}
        FileOpen(1, IO.Path.Combine(Dir, "Users.FFA"), OpenMode.Binary) : FilePut(1, Users) : FileClose(1)
        FileOpen(1, IO.Path.Combine(Dir, "List.FFA"), OpenMode.Binary) : FilePut(1, List) : FileClose(1)
        FileOpen(1, IO.Path.Combine(Dir, "BIG.FFA"), OpenMode.Binary) : FilePut(1, BIG) : FileClose(1)
        Return Dir
    End Function

    ''' <summary>
    ''' Closes the program's windows left by an earlier test, so that each test starts anew.
    ''' </summary>
    Public Sub Reset()
        For Each Name As String In New String() {"frmmain", "frmlogwin", "frmlog", "frmUserInfo", "frmwinusers", "frmsidmanager", "frmPCdata", "frmUserdata", "frmLibdata", "frmusersmanager", "frmtemplist", "frmACLEditor", "frmsettings"}
            Forms().GetType().GetProperty(Name).SetValue(Forms(), Nothing)
        Next
    End Sub

    ''' <summary>
    ''' Starts the program as its /ras start does (My/MyApplication.vb) on fresh data files, shows the
    ''' main window and logs in as Answer does (LogIn answers Admin/Admin). Returns the main window.
    ''' </summary>
    Public Function Start(ByVal LangID As Integer, Optional ByVal Answer As Action(Of Form) = Nothing, Optional ByVal Files As Integer = 0) As frmmain
        Reset()
        ' Mono's file windows open in the Desktop folder and refuse a typed path while it is missing.
        If Not IO.Directory.Exists(Environment.GetFolderPath(Environment.SpecialFolder.Desktop)) Then
            Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "ffa-desktop")).FullName)
        End If
        Dim Main As frmmain = CType(Window("frmmain"), frmmain)
        Main.AddLog("Started")
        Main.ProgPath = WriteData(Files)
        Main.LangID = LangID
        CType(Window("frmlogwin"), frmlogwin).LogInView = 1
        Main.UserID = New Security.Principal.SecurityIdentifier("S-1-5-18")
        Main.Everyone = New Security.Principal.SecurityIdentifier("S-1-1-0")
        Main.RAS = True
        Dialogs.WithAnswers(Sub() Main.Show(), If(Answer, AddressOf LogIn))
        Return Main
    End Function

    ''' <summary>
    ''' Answers the log-in window with Admin/Admin and the welcome message with OK (the main window,
    ''' shown by its own Load, is left open).
    ''' </summary>
    Public Sub LogIn(ByVal Form As Form)
        If TypeOf Form Is frmmain Then
            Return
        ElseIf TypeOf Form Is frmlogwin Then
            CType(Part(Form, "cmbname"), Control).Text = "Admin"
            CType(Part(Form, "txtpwd"), Control).Text = "Admin"
            Dialogs.Click(Form, "LogIn")
        Else
            Dialogs.Click(Form, "OK")
        End If
    End Sub
End Module

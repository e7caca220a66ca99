' Converts a saved access list from one stored layout to another. Each menu handler reads the file
' named in txtpath with FileGet, into the structure that DataType selects. It copies every file
' and folder entry field by field into a fresh structure of the target type and writes that
' structure with FilePut. Passwords from a List2_0 source go through Crypt.Decrypt on the way,
' while every other field is copied as it is. The save dialog fills OutputPath unless
' cmdlineUpdate is set. All reads and writes go through file number 1, and UpdateCompleted is
' raised when a handler's Select finishes without error or cancel, and again whenever the update
' dropdown closes.
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' When True, every handler skips the save dialog and writes to OutputPath as it stands, so
    ''' OutputPath must already hold the target before a conversion runs; when False the dialog's
    ''' choice overwrites OutputPath.
    ''' </summary>
    Public cmdlineUpdate As Boolean
    ''' <summary>
    ''' Destination of the converted list. The source is read and closed before this path is deleted
    ''' and rewritten, so pointing it at the same path as txtpath replaces the input with the
    ''' converted data.
    ''' </summary>
    Public OutputPath As String
    ''' <summary>
    ''' Format of the file in txtpath, which picks the Select Case branch in each handler. A value
    ''' with no branch in a handler, such as List1_0 in the 1.0 handler, reads and writes nothing
    ''' but still reaches RaiseEvent UpdateCompleted.
    ''' </summary>
    Public DataType As FileTypes

    ''' <summary>
    ''' Shared by all conversion handlers; each one sets Title, Filter and FilterIndex again before
    ''' showing it, so nothing a previous conversion left in these settings affects the next one.
    ''' </summary>
    Friend WithEvents Save As System.Windows.Forms.SaveFileDialog

    ''' <summary>
    ''' Runs on every close of the update dropdown, whether or not an entry was clicked: all ten
    ''' list, user and library conversion entries are disabled and UpdateCompleted is raised.
    ''' </summary>
    Private Sub mnuupdate_Closed(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripDropDownClosedEventArgs) Handles mnuupdate.Closed
        mnulist1_0.Enabled = False
        mnulist1_1.Enabled = False
        mnulist1_2.Enabled = False
        mnulist2_0.Enabled = False
        mnuusers1_0.Enabled = False
        mnuusers1_1.Enabled = False
        mnuusers1_2.Enabled = False
        mnuusers2_0.Enabled = False
        mnulib1_0.Enabled = False
        mnulib1_1.Enabled = False
        ' Listeners get this event on every dropdown close, in addition to the one a conversion
        ' handler raises after its own branch.
        RaiseEvent UpdateCompleted()
    End Sub
    ''' <summary>
    ''' Writes the loaded list in the List1_0 layout from a List1_1, List1_2 or List2_0 source. Any
    ''' error from the open, read, copy or write jumps to ErrorHandler, so UpdateCompleted is raised
    ''' only when the branch runs to its end or no branch matches.
    ''' </summary>
    Private Sub mnulist1_0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnulist1_0.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            ' Case labels name the source format; every branch in this handler writes a List1_0.
            Case FileTypes.List1_1
                'List 1.1 -> 1.0
                'load data
                Dim v1_1 As New List1_1
                Dim v1_0 As New List1_0
                ' FileGet fills the structure from the start of txtpath in the layout of the
                ' declared type, so the file must have been written with that same structure. File
                ' number 1 is closed at once so the output can reuse it.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v1_1)
                FileClose(1)
                'convert
                ReDim v1_0.Files(v1_1.Files.GetUpperBound(0))
                ' If either source array is Nothing, GetUpperBound raises an error and control
                ' passes to ErrorHandler before any file is deleted or written.
                ReDim v1_0.Folders(v1_1.Folders.GetUpperBound(0))
                ' Output arrays take the source upper bounds and are filled index for index: a
                ' Files upper bound of 4 gives five output entries, 0 to 4. A zero-length source
                ' array has upper bound -1, so ReDim gives an empty array and the loop body never
                ' runs.
                For i As Integer = 0 To v1_1.Files.GetUpperBound(0)
                    v1_0.Files(i).Name = v1_1.Files(i).Name
                    v1_0.Files(i).Path = v1_1.Files(i).Path
                    v1_0.Files(i).Adder.AddItems = v1_1.Files(i).Adder.AddItems
                    v1_0.Files(i).Adder.AutoLogIn = v1_1.Files(i).Adder.AutoLogIn
                    v1_0.Files(i).Adder.ChangeOther = v1_1.Files(i).Adder.ChangeOther
                    v1_0.Files(i).Adder.EditACL = v1_1.Files(i).Adder.EditACL
                    v1_0.Files(i).Adder.LoadList = v1_1.Files(i).Adder.LoadList
                    v1_0.Files(i).Adder.LoadUser = v1_1.Files(i).Adder.LoadUser
                    v1_0.Files(i).Adder.Name = v1_1.Files(i).Adder.Name
                    ' Between the 1.x layouts the stored password is copied unchanged; only
                    ' List2_0 sources pass it through Crypt.
                    v1_0.Files(i).Adder.PWD = v1_1.Files(i).Adder.PWD
                    v1_0.Files(i).Adder.RemoveItems = v1_1.Files(i).Adder.RemoveItems
                    v1_0.Files(i).Adder.SaveList = v1_1.Files(i).Adder.SaveList
                    v1_0.Files(i).Adder.SaveUser = v1_1.Files(i).Adder.SaveUser
                    v1_0.Files(i).Adder.SeeACL = v1_1.Files(i).Adder.SeeACL
                Next i
                ' Folders get the same fourteen fields as Files: Name, Path and the twelve Adder
                ' fields.
                For i As Integer = 0 To v1_1.Folders.GetUpperBound(0)
                    v1_0.Folders(i).Name = v1_1.Folders(i).Name
                    v1_0.Folders(i).Path = v1_1.Folders(i).Path
                    v1_0.Folders(i).Adder.AddItems = v1_1.Folders(i).Adder.AddItems
                    v1_0.Folders(i).Adder.AutoLogIn = v1_1.Folders(i).Adder.AutoLogIn
                    v1_0.Folders(i).Adder.ChangeOther = v1_1.Folders(i).Adder.ChangeOther
                    v1_0.Folders(i).Adder.EditACL = v1_1.Folders(i).Adder.EditACL
                    v1_0.Folders(i).Adder.LoadList = v1_1.Folders(i).Adder.LoadList
                    v1_0.Folders(i).Adder.LoadUser = v1_1.Folders(i).Adder.LoadUser
                    v1_0.Folders(i).Adder.Name = v1_1.Folders(i).Adder.Name
                    v1_0.Folders(i).Adder.PWD = v1_1.Folders(i).Adder.PWD
                    v1_0.Folders(i).Adder.RemoveItems = v1_1.Folders(i).Adder.RemoveItems
                    v1_0.Folders(i).Adder.SaveList = v1_1.Folders(i).Adder.SaveList
                    v1_0.Folders(i).Adder.SaveUser = v1_1.Folders(i).Adder.SaveUser
                    v1_0.Folders(i).Adder.SeeACL = v1_1.Folders(i).Adder.SeeACL
                Next i
                'save data
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    ' Cancelling returns at once: nothing is deleted or written and
                    ' UpdateCompleted is not raised.
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                ' Binary mode writes over the old bytes and leaves the rest, so a file already there is
                ' deleted first and the output holds the new data alone.
                IO.File.Delete(OutputPath)
                ' IO.File.Delete does not fail when the path does not exist, so a new output name
                ' behaves the same as an existing one.
                FileOpen(1, OutputPath, OpenMode.Binary)
                ' FilePut writes the whole structure, both arrays included, from the start of the
                ' now empty file.
                FilePut(1, v1_0)
                FileClose(1)
            ' A List1_2 source is read with the List1_1 type and then copied exactly as in the
            ' List1_1 branch.
            Case FileTypes.List1_2
                'List 1.2 -> 1.0
                'load data
                Dim v1_2 As New List1_1
                Dim v1_0 As New List1_0
                ' The file is read with the List1_1 layout, so this branch depends on the 1.2 file
                ' matching that layout field for field.
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v1_2)
                FileClose(1)
                'convert
                ReDim v1_0.Files(v1_2.Files.GetUpperBound(0))
                ReDim v1_0.Folders(v1_2.Folders.GetUpperBound(0))
                For i As Integer = 0 To v1_2.Files.GetUpperBound(0)
                    v1_0.Files(i).Name = v1_2.Files(i).Name
                    v1_0.Files(i).Path = v1_2.Files(i).Path
                    v1_0.Files(i).Adder.AddItems = v1_2.Files(i).Adder.AddItems
                    v1_0.Files(i).Adder.AutoLogIn = v1_2.Files(i).Adder.AutoLogIn
                    v1_0.Files(i).Adder.ChangeOther = v1_2.Files(i).Adder.ChangeOther
                    v1_0.Files(i).Adder.EditACL = v1_2.Files(i).Adder.EditACL
                    v1_0.Files(i).Adder.LoadList = v1_2.Files(i).Adder.LoadList
                    v1_0.Files(i).Adder.LoadUser = v1_2.Files(i).Adder.LoadUser
                    v1_0.Files(i).Adder.Name = v1_2.Files(i).Adder.Name
                    v1_0.Files(i).Adder.PWD = v1_2.Files(i).Adder.PWD
                    v1_0.Files(i).Adder.RemoveItems = v1_2.Files(i).Adder.RemoveItems
                    v1_0.Files(i).Adder.SaveList = v1_2.Files(i).Adder.SaveList
                    v1_0.Files(i).Adder.SaveUser = v1_2.Files(i).Adder.SaveUser
                    v1_0.Files(i).Adder.SeeACL = v1_2.Files(i).Adder.SeeACL
                Next i
                For i As Integer = 0 To v1_2.Folders.GetUpperBound(0)
                    v1_0.Folders(i).Name = v1_2.Folders(i).Name
                    v1_0.Folders(i).Path = v1_2.Folders(i).Path
                    v1_0.Folders(i).Adder.AddItems = v1_2.Folders(i).Adder.AddItems
                    v1_0.Folders(i).Adder.AutoLogIn = v1_2.Folders(i).Adder.AutoLogIn
                    v1_0.Folders(i).Adder.ChangeOther = v1_2.Folders(i).Adder.ChangeOther
                    v1_0.Folders(i).Adder.EditACL = v1_2.Folders(i).Adder.EditACL
                    v1_0.Folders(i).Adder.LoadList = v1_2.Folders(i).Adder.LoadList
                    v1_0.Folders(i).Adder.LoadUser = v1_2.Folders(i).Adder.LoadUser
                    v1_0.Folders(i).Adder.Name = v1_2.Folders(i).Adder.Name
                    v1_0.Folders(i).Adder.PWD = v1_2.Folders(i).Adder.PWD
                    v1_0.Folders(i).Adder.RemoveItems = v1_2.Folders(i).Adder.RemoveItems
                    v1_0.Folders(i).Adder.SaveList = v1_2.Folders(i).Adder.SaveList
                    v1_0.Folders(i).Adder.SaveUser = v1_2.Folders(i).Adder.SaveUser
                    v1_0.Folders(i).Adder.SeeACL = v1_2.Folders(i).Adder.SeeACL
                Next i
                'save data
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, v1_0)
                FileClose(1)
            ' A List2_0 source differs from the 1.x branches in one field: each password goes
            ' through Crypt.Decrypt before it is stored in the output.
            Case FileTypes.List2_0
                'List 2.0 -> 1.0
                'load
                Dim v2_0 As New List2_0
                Dim v1_0 As New List1_0
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v2_0)
                FileClose(1)
                'convert
                ReDim v1_0.Files(v2_0.Files.GetUpperBound(0))
                ReDim v1_0.Folders(v2_0.Folders.GetUpperBound(0))
                For i As Integer = 0 To v2_0.Files.GetUpperBound(0)
                    v1_0.Files(i).Name = v2_0.Files(i).Name
                    v1_0.Files(i).Path = v2_0.Files(i).Path
                    v1_0.Files(i).Adder.AddItems = v2_0.Files(i).Adder.AddItems
                    v1_0.Files(i).Adder.AutoLogIn = v2_0.Files(i).Adder.AutoLogIn
                    v1_0.Files(i).Adder.ChangeOther = v2_0.Files(i).Adder.ChangeOther
                    v1_0.Files(i).Adder.EditACL = v2_0.Files(i).Adder.EditACL
                    v1_0.Files(i).Adder.LoadList = v2_0.Files(i).Adder.LoadList
                    v1_0.Files(i).Adder.LoadUser = v2_0.Files(i).Adder.LoadUser
                    v1_0.Files(i).Adder.Name = v2_0.Files(i).Adder.Name
                    ' A new Crypt is set up for every entry. A, B, C, M and Q are fixed, while D
                    ' is the entry index plus 2, so Files(0) decrypts with D = 2 and Files(3) with
                    ' D = 5. Changing any of these settings changes what Decrypt returns for every
                    ' stored password.
                    Dim Crypt As New Crypt
                    Crypt.AValue = 1
                    Crypt.BValue = 86
                    Crypt.CValue = 15
                    Crypt.DValue = i + 2
                    Crypt.MValue = 5
                    Crypt.QValue = 4
                    ' An error raised while decrypting sends control to ErrorHandler before the
                    ' output is deleted, so no output file is touched.
                    v1_0.Files(i).Adder.PWD = Crypt.Decrypt(v2_0.Files(i).Adder.PWD)
                    v1_0.Files(i).Adder.RemoveItems = v2_0.Files(i).Adder.RemoveItems
                    v1_0.Files(i).Adder.SaveList = v2_0.Files(i).Adder.SaveList
                    v1_0.Files(i).Adder.SaveUser = v2_0.Files(i).Adder.SaveUser
                    v1_0.Files(i).Adder.SeeACL = v2_0.Files(i).Adder.SeeACL
                Next i
                For i As Integer = 0 To v2_0.Folders.GetUpperBound(0)
                    v1_0.Folders(i).Name = v2_0.Folders(i).Name
                    v1_0.Folders(i).Path = v2_0.Folders(i).Path
                    v1_0.Folders(i).Adder.AddItems = v2_0.Folders(i).Adder.AddItems
                    v1_0.Folders(i).Adder.AutoLogIn = v2_0.Folders(i).Adder.AutoLogIn
                    v1_0.Folders(i).Adder.ChangeOther = v2_0.Folders(i).Adder.ChangeOther
                    v1_0.Folders(i).Adder.EditACL = v2_0.Folders(i).Adder.EditACL
                    v1_0.Folders(i).Adder.LoadList = v2_0.Folders(i).Adder.LoadList
                    v1_0.Folders(i).Adder.LoadUser = v2_0.Folders(i).Adder.LoadUser
                    v1_0.Folders(i).Adder.Name = v2_0.Folders(i).Adder.Name
                    ' Same settings as the Files loop; D restarts at 2 for Folders(0) because it
                    ' comes from the folder index, not from a count running across both arrays.
                    Dim Crypt As New Crypt
                    Crypt.AValue = 1
                    Crypt.BValue = 86
                    Crypt.CValue = 15
                    Crypt.DValue = i + 2
                    Crypt.MValue = 5
                    Crypt.QValue = 4
                    v1_0.Folders(i).Adder.PWD = Crypt.Decrypt(v2_0.Folders(i).Adder.PWD)
                    v1_0.Folders(i).Adder.RemoveItems = v2_0.Folders(i).Adder.RemoveItems
                    v1_0.Folders(i).Adder.SaveList = v2_0.Folders(i).Adder.SaveList
                    v1_0.Folders(i).Adder.SaveUser = v2_0.Folders(i).Adder.SaveUser
                    v1_0.Folders(i).Adder.SeeACL = v2_0.Folders(i).Adder.SeeACL
                Next i
                'save
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, v1_0)
                FileClose(1)
        End Select
        ' Reached when a branch completes its write, and also when DataType matches no branch and
        ' nothing was read.
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        ' A file that fails to read or write is logged as an error, and file number 1 is closed for
        ' the next conversion.
        FileClose(1)
        ' On this path UpdateCompleted is not raised; the text of the error that ended the
        ' conversion is passed on with the Error message type.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub

    ''' <summary>
    ''' Writes the loaded list in the List1_1 layout from a List1_0, List1_2 or List2_0 source; the
    ''' flow matches the 1.0 handler except that the output is stamped with SIDLibFileVer as its
    ''' FileVersion.
    ''' </summary>
    Private Sub mnulist1_1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnulist1_1.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.List1_0
                'List 1.0 -> 1.1
                'load data
                Dim v1_0 As New List1_0
                ' v1_1 is the output. Its FileVersion is filled from SIDLibFileVer, since nothing
                ' read from the List1_0 source supplies a version.
                Dim v1_1 As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v1_0)
                FileClose(1)
                'convert
                v1_1.FileVersion = SIDLibFileVer
                ' The version is stamped before the arrays are sized; ReDim only touches Files and
                ' Folders, so the stamp survives.
                ReDim v1_1.Files(v1_0.Files.GetUpperBound(0))
                ReDim v1_1.Folders(v1_0.Folders.GetUpperBound(0))
                For i As Integer = 0 To v1_0.Files.GetUpperBound(0)
                    v1_1.Files(i).Name = v1_0.Files(i).Name
                    v1_1.Files(i).Path = v1_0.Files(i).Path
                    v1_1.Files(i).Adder.AddItems = v1_0.Files(i).Adder.AddItems
                    v1_1.Files(i).Adder.AutoLogIn = v1_0.Files(i).Adder.AutoLogIn
                    v1_1.Files(i).Adder.ChangeOther = v1_0.Files(i).Adder.ChangeOther
                    v1_1.Files(i).Adder.EditACL = v1_0.Files(i).Adder.EditACL
                    v1_1.Files(i).Adder.LoadList = v1_0.Files(i).Adder.LoadList
                    v1_1.Files(i).Adder.LoadUser = v1_0.Files(i).Adder.LoadUser
                    v1_1.Files(i).Adder.Name = v1_0.Files(i).Adder.Name
                    v1_1.Files(i).Adder.PWD = v1_0.Files(i).Adder.PWD
                    v1_1.Files(i).Adder.RemoveItems = v1_0.Files(i).Adder.RemoveItems
                    v1_1.Files(i).Adder.SaveList = v1_0.Files(i).Adder.SaveList
                    v1_1.Files(i).Adder.SaveUser = v1_0.Files(i).Adder.SaveUser
                    v1_1.Files(i).Adder.SeeACL = v1_0.Files(i).Adder.SeeACL
                Next i
                For i As Integer = 0 To v1_0.Folders.GetUpperBound(0)
                    v1_1.Folders(i).Name = v1_0.Folders(i).Name
                    v1_1.Folders(i).Path = v1_0.Folders(i).Path
                    v1_1.Folders(i).Adder.AddItems = v1_0.Folders(i).Adder.AddItems
                    v1_1.Folders(i).Adder.AutoLogIn = v1_0.Folders(i).Adder.AutoLogIn
                    v1_1.Folders(i).Adder.ChangeOther = v1_0.Folders(i).Adder.ChangeOther
                    v1_1.Folders(i).Adder.EditACL = v1_0.Folders(i).Adder.EditACL
                    v1_1.Folders(i).Adder.LoadList = v1_0.Folders(i).Adder.LoadList
                    v1_1.Folders(i).Adder.LoadUser = v1_0.Folders(i).Adder.LoadUser
                    v1_1.Folders(i).Adder.Name = v1_0.Folders(i).Adder.Name
                    v1_1.Folders(i).Adder.PWD = v1_0.Folders(i).Adder.PWD
                    v1_1.Folders(i).Adder.RemoveItems = v1_0.Folders(i).Adder.RemoveItems
                    v1_1.Folders(i).Adder.SaveList = v1_0.Folders(i).Adder.SaveList
                    v1_1.Folders(i).Adder.SaveUser = v1_0.Folders(i).Adder.SaveUser
                    v1_1.Folders(i).Adder.SeeACL = v1_0.Folders(i).Adder.SeeACL
                Next i
                'save data
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    ' As in the 1.0 handler, a cancel writes nothing and skips UpdateCompleted.
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, v1_1)
                FileClose(1)
            ' From a List1_2 source the list is read and written with the List1_1 type; the output
            ' differs from the input only in FileVersion, which becomes SIDLibFileVer, and every
            ' entry field passes through unchanged.
            Case FileTypes.List1_2
                'List 1.2 -> 1.1
                'load data
                Dim v1_1in As New List1_1
                ' A second List1_1 instance is built, so the output starts from fresh arrays sized
                ' to the input and carries the new version.
                Dim v1_1out As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v1_1in)
                FileClose(1)
                'convert
                v1_1out.FileVersion = SIDLibFileVer
                ReDim v1_1out.Files(v1_1in.Files.GetUpperBound(0))
                ReDim v1_1out.Folders(v1_1in.Folders.GetUpperBound(0))
                For i As Integer = 0 To v1_1in.Files.GetUpperBound(0)
                    v1_1out.Files(i).Name = v1_1in.Files(i).Name
                    v1_1out.Files(i).Path = v1_1in.Files(i).Path
                    v1_1out.Files(i).Adder.AddItems = v1_1in.Files(i).Adder.AddItems
                    v1_1out.Files(i).Adder.AutoLogIn = v1_1in.Files(i).Adder.AutoLogIn
                    v1_1out.Files(i).Adder.ChangeOther = v1_1in.Files(i).Adder.ChangeOther
                    v1_1out.Files(i).Adder.EditACL = v1_1in.Files(i).Adder.EditACL
                    v1_1out.Files(i).Adder.LoadList = v1_1in.Files(i).Adder.LoadList
                    v1_1out.Files(i).Adder.LoadUser = v1_1in.Files(i).Adder.LoadUser
                    v1_1out.Files(i).Adder.Name = v1_1in.Files(i).Adder.Name
                    v1_1out.Files(i).Adder.PWD = v1_1in.Files(i).Adder.PWD
                    v1_1out.Files(i).Adder.RemoveItems = v1_1in.Files(i).Adder.RemoveItems
                    v1_1out.Files(i).Adder.SaveList = v1_1in.Files(i).Adder.SaveList
                    v1_1out.Files(i).Adder.SaveUser = v1_1in.Files(i).Adder.SaveUser
                    v1_1out.Files(i).Adder.SeeACL = v1_1in.Files(i).Adder.SeeACL
                Next i
                For i As Integer = 0 To v1_1in.Folders.GetUpperBound(0)
                    v1_1out.Folders(i).Name = v1_1in.Folders(i).Name
                    v1_1out.Folders(i).Path = v1_1in.Folders(i).Path
                    v1_1out.Folders(i).Adder.AddItems = v1_1in.Folders(i).Adder.AddItems
                    v1_1out.Folders(i).Adder.AutoLogIn = v1_1in.Folders(i).Adder.AutoLogIn
                    v1_1out.Folders(i).Adder.ChangeOther = v1_1in.Folders(i).Adder.ChangeOther
                    v1_1out.Folders(i).Adder.EditACL = v1_1in.Folders(i).Adder.EditACL
                    v1_1out.Folders(i).Adder.LoadList = v1_1in.Folders(i).Adder.LoadList
                    v1_1out.Folders(i).Adder.LoadUser = v1_1in.Folders(i).Adder.LoadUser
                    v1_1out.Folders(i).Adder.Name = v1_1in.Folders(i).Adder.Name
                    v1_1out.Folders(i).Adder.PWD = v1_1in.Folders(i).Adder.PWD
                    v1_1out.Folders(i).Adder.RemoveItems = v1_1in.Folders(i).Adder.RemoveItems
                    v1_1out.Folders(i).Adder.SaveList = v1_1in.Folders(i).Adder.SaveList
                    v1_1out.Folders(i).Adder.SaveUser = v1_1in.Folders(i).Adder.SaveUser
                    v1_1out.Folders(i).Adder.SeeACL = v1_1in.Folders(i).Adder.SeeACL
                Next i
                'save data
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, v1_1out)
                FileClose(1)
            ' As in the 1.0 handler, only the passwords are changed on the way, through
            ' Crypt.Decrypt; every other field is copied directly.
            Case FileTypes.List2_0
                'List 2.0 -> 1.1
                'load
                Dim v2_0 As New List2_0
                Dim v1_1 As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, v2_0)
                FileClose(1)
                'convert
                v1_1.FileVersion = SIDLibFileVer
                ReDim v1_1.Files(v2_0.Files.GetUpperBound(0))
                ReDim v1_1.Folders(v2_0.Folders.GetUpperBound(0))
                For i As Integer = 0 To v2_0.Files.GetUpperBound(0)
                    v1_1.Files(i).Name = v2_0.Files(i).Name
                    v1_1.Files(i).Path = v2_0.Files(i).Path
                    v1_1.Files(i).Adder.AddItems = v2_0.Files(i).Adder.AddItems
                    v1_1.Files(i).Adder.AutoLogIn = v2_0.Files(i).Adder.AutoLogIn
                    v1_1.Files(i).Adder.ChangeOther = v2_0.Files(i).Adder.ChangeOther
                    v1_1.Files(i).Adder.EditACL = v2_0.Files(i).Adder.EditACL
                    v1_1.Files(i).Adder.LoadList = v2_0.Files(i).Adder.LoadList
                    v1_1.Files(i).Adder.LoadUser = v2_0.Files(i).Adder.LoadUser
                    v1_1.Files(i).Adder.Name = v2_0.Files(i).Adder.Name
                    ' Per-entry Crypt with the same fixed settings as the 1.0 handler, and D = i +
                    ' 2 from the entry index; Files(1) uses D = 3.
                    Dim Crypt As New Crypt
                    Crypt.AValue = 1
                    Crypt.BValue = 86
                    Crypt.CValue = 15
                    Crypt.DValue = i + 2
                    Crypt.MValue = 5
                    Crypt.QValue = 4
                    v1_1.Files(i).Adder.PWD = Crypt.Decrypt(v2_0.Files(i).Adder.PWD)
                    v1_1.Files(i).Adder.RemoveItems = v2_0.Files(i).Adder.RemoveItems
                    v1_1.Files(i).Adder.SaveList = v2_0.Files(i).Adder.SaveList
                    v1_1.Files(i).Adder.SaveUser = v2_0.Files(i).Adder.SaveUser
                    v1_1.Files(i).Adder.SeeACL = v2_0.Files(i).Adder.SeeACL
                Next i
                For i As Integer = 0 To v2_0.Folders.GetUpperBound(0)
                    v1_1.Folders(i).Name = v2_0.Folders(i).Name
                    v1_1.Folders(i).Path = v2_0.Folders(i).Path
                    v1_1.Folders(i).Adder.AddItems = v2_0.Folders(i).Adder.AddItems
                    v1_1.Folders(i).Adder.AutoLogIn = v2_0.Folders(i).Adder.AutoLogIn
                    v1_1.Folders(i).Adder.ChangeOther = v2_0.Folders(i).Adder.ChangeOther
                    v1_1.Folders(i).Adder.EditACL = v2_0.Folders(i).Adder.EditACL
                    v1_1.Folders(i).Adder.LoadList = v2_0.Folders(i).Adder.LoadList
                    v1_1.Folders(i).Adder.LoadUser = v2_0.Folders(i).Adder.LoadUser
                    v1_1.Folders(i).Adder.Name = v2_0.Folders(i).Adder.Name
                    Dim Crypt As New Crypt
                    Crypt.AValue = 1
                    Crypt.BValue = 86
                    Crypt.CValue = 15
                    Crypt.DValue = i + 2
                    Crypt.MValue = 5
                    Crypt.QValue = 4
                    v1_1.Folders(i).Adder.PWD = Crypt.Decrypt(v2_0.Folders(i).Adder.PWD)
                    v1_1.Folders(i).Adder.RemoveItems = v2_0.Folders(i).Adder.RemoveItems
                    v1_1.Folders(i).Adder.SaveList = v2_0.Folders(i).Adder.SaveList
                    v1_1.Folders(i).Adder.SaveUser = v2_0.Folders(i).Adder.SaveUser
                    v1_1.Folders(i).Adder.SeeACL = v2_0.Folders(i).Adder.SeeACL
                Next i
                'save
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
                    OutputPath = Save.FileName
                End If
                ' The existing file is removed first so the output holds only the new structure.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, v1_1)
                FileClose(1)
        End Select
        ' Not reached when the save is cancelled or an error occurs.
        RaiseEvent UpdateCompleted()
        Exit Sub
ErrorHandler:
        ' Frees file number 1 if the error left it open, so the next conversion can open it again.
        FileClose(1)
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub
End Class

' Converts a saved access list into the 1.2 form. The menu handler reads the source named in
' txtpath with the structure that DataType selects, copies every file and folder entry into a
' List1_1 structure stamped with the version "1.2", and writes that structure to OutputPath.
' Passwords from a List2_0 source are decrypted with Crypt on the way; from 1.x sources every
' field is copied as it is. The handler shares cmdlineUpdate, OutputPath, the Save dialog and file
' number 1 with the other conversion handlers.
Option Explicit On
Imports System.IO
Imports Microsoft.Win32
Partial Public Class frmmain
    Inherits System.Windows.Forms.Form
#Region "Change Extension List"
    ''' <summary>
    ''' Cancel jumps to done, which sits after RaiseEvent, so a cancelled save writes nothing and
    ''' raises no UpdateCompleted. A DataType of List1_2 has no branch here and goes straight to the
    ''' event without reading or writing.
    ''' </summary>
    Private Sub mnulist1_2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnulist1_2.Click
        On Error GoTo ErrorHandler
        Select Case DataType
            Case FileTypes.List1_0
                ' The 1.2 output uses the List1_1 type; what sets it apart from the 1.1 handler's
                ' output is the literal version "1.2" in place of SIDLibFileVer.
                Dim L1_0 As New List1_0, L1_1 As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, L1_0)
                FileClose(1)
                L1_1.FileVersion = "1.2"
                ReDim L1_1.Files(L1_0.Files.GetUpperBound(0))
                ReDim L1_1.Folders(L1_0.Folders.GetUpperBound(0))
                ' Each output entry i takes the fourteen fields of source entry i; with a Files
                ' upper bound of 2, entries 0, 1 and 2 are copied.
                For i = 0 To L1_0.Files.GetUpperBound(0)
                    L1_1.Files(i).Name = L1_0.Files(i).Name
                    L1_1.Files(i).Path = L1_0.Files(i).Path
                    L1_1.Files(i).Adder.AddItems = L1_0.Files(i).Adder.AddItems
                    L1_1.Files(i).Adder.AutoLogIn = L1_0.Files(i).Adder.AutoLogIn
                    L1_1.Files(i).Adder.ChangeOther = L1_0.Files(i).Adder.ChangeOther
                    L1_1.Files(i).Adder.EditACL = L1_0.Files(i).Adder.EditACL
                    L1_1.Files(i).Adder.LoadList = L1_0.Files(i).Adder.LoadList
                    L1_1.Files(i).Adder.LoadUser = L1_0.Files(i).Adder.LoadUser
                    L1_1.Files(i).Adder.Name = L1_0.Files(i).Adder.Name
                    L1_1.Files(i).Adder.PWD = L1_0.Files(i).Adder.PWD
                    L1_1.Files(i).Adder.RemoveItems = L1_0.Files(i).Adder.RemoveItems
                    L1_1.Files(i).Adder.SaveList = L1_0.Files(i).Adder.SaveList
                    L1_1.Files(i).Adder.SaveUser = L1_0.Files(i).Adder.SaveUser
                    L1_1.Files(i).Adder.SeeACL = L1_0.Files(i).Adder.SeeACL
                Next
                For i = 0 To L1_0.Folders.GetUpperBound(0)
                    L1_1.Folders(i).Name = L1_0.Folders(i).Name
                    L1_1.Folders(i).Path = L1_0.Folders(i).Path
                    L1_1.Folders(i).Adder.AddItems = L1_0.Folders(i).Adder.AddItems
                    L1_1.Folders(i).Adder.AutoLogIn = L1_0.Folders(i).Adder.AutoLogIn
                    L1_1.Folders(i).Adder.ChangeOther = L1_0.Folders(i).Adder.ChangeOther
                    L1_1.Folders(i).Adder.EditACL = L1_0.Folders(i).Adder.EditACL
                    L1_1.Folders(i).Adder.LoadList = L1_0.Folders(i).Adder.LoadList
                    L1_1.Folders(i).Adder.LoadUser = L1_0.Folders(i).Adder.LoadUser
                    L1_1.Folders(i).Adder.Name = L1_0.Folders(i).Adder.Name
                    L1_1.Folders(i).Adder.PWD = L1_0.Folders(i).Adder.PWD
                    L1_1.Folders(i).Adder.RemoveItems = L1_0.Folders(i).Adder.RemoveItems
                    L1_1.Folders(i).Adder.SaveList = L1_0.Folders(i).Adder.SaveList
                    L1_1.Folders(i).Adder.SaveUser = L1_0.Folders(i).Adder.SaveUser
                    L1_1.Folders(i).Adder.SeeACL = L1_0.Folders(i).Adder.SeeACL
                Next
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    ' A cancel leaves before the delete, so a file already at OutputPath is kept
                    ' as it was.
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then GoTo done
                    OutputPath = Save.FileName
                End If
                ' Binary mode writes over the old bytes and leaves the rest, so a file already there is
                ' deleted first and the output holds the new data alone.
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, L1_1)
                FileClose(1)
            Case FileTypes.List1_1
                ' A 1.1 source already has this layout; copying it into a second List1_1 only
                ' changes FileVersion to "1.2".
                Dim L1_1_a As New List1_1, L1_1_b As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, L1_1_a)
                FileClose(1)
                L1_1_b.FileVersion = "1.2"
                ReDim L1_1_b.Files(L1_1_a.Files.GetUpperBound(0))
                ReDim L1_1_b.Folders(L1_1_a.Folders.GetUpperBound(0))
                For i = 0 To L1_1_a.Files.GetUpperBound(0)
                    L1_1_b.Files(i).Name = L1_1_a.Files(i).Name
                    L1_1_b.Files(i).Path = L1_1_a.Files(i).Path
                    L1_1_b.Files(i).Adder.AddItems = L1_1_a.Files(i).Adder.AddItems
                    L1_1_b.Files(i).Adder.AutoLogIn = L1_1_a.Files(i).Adder.AutoLogIn
                    L1_1_b.Files(i).Adder.ChangeOther = L1_1_a.Files(i).Adder.ChangeOther
                    L1_1_b.Files(i).Adder.EditACL = L1_1_a.Files(i).Adder.EditACL
                    L1_1_b.Files(i).Adder.LoadList = L1_1_a.Files(i).Adder.LoadList
                    L1_1_b.Files(i).Adder.LoadUser = L1_1_a.Files(i).Adder.LoadUser
                    L1_1_b.Files(i).Adder.Name = L1_1_a.Files(i).Adder.Name
                    L1_1_b.Files(i).Adder.PWD = L1_1_a.Files(i).Adder.PWD
                    L1_1_b.Files(i).Adder.RemoveItems = L1_1_a.Files(i).Adder.RemoveItems
                    L1_1_b.Files(i).Adder.SaveList = L1_1_a.Files(i).Adder.SaveList
                    L1_1_b.Files(i).Adder.SaveUser = L1_1_a.Files(i).Adder.SaveUser
                    L1_1_b.Files(i).Adder.SeeACL = L1_1_a.Files(i).Adder.SeeACL
                Next
                For i = 0 To L1_1_a.Folders.GetUpperBound(0)
                    L1_1_b.Folders(i).Name = L1_1_a.Folders(i).Name
                    L1_1_b.Folders(i).Path = L1_1_a.Folders(i).Path
                    L1_1_b.Folders(i).Adder.AddItems = L1_1_a.Folders(i).Adder.AddItems
                    L1_1_b.Folders(i).Adder.AutoLogIn = L1_1_a.Folders(i).Adder.AutoLogIn
                    L1_1_b.Folders(i).Adder.ChangeOther = L1_1_a.Folders(i).Adder.ChangeOther
                    L1_1_b.Folders(i).Adder.EditACL = L1_1_a.Folders(i).Adder.EditACL
                    L1_1_b.Folders(i).Adder.LoadList = L1_1_a.Folders(i).Adder.LoadList
                    L1_1_b.Folders(i).Adder.LoadUser = L1_1_a.Folders(i).Adder.LoadUser
                    L1_1_b.Folders(i).Adder.Name = L1_1_a.Folders(i).Adder.Name
                    L1_1_b.Folders(i).Adder.PWD = L1_1_a.Folders(i).Adder.PWD
                    L1_1_b.Folders(i).Adder.RemoveItems = L1_1_a.Folders(i).Adder.RemoveItems
                    L1_1_b.Folders(i).Adder.SaveList = L1_1_a.Folders(i).Adder.SaveList
                    L1_1_b.Folders(i).Adder.SaveUser = L1_1_a.Folders(i).Adder.SaveUser
                    L1_1_b.Folders(i).Adder.SeeACL = L1_1_a.Folders(i).Adder.SeeACL
                Next
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then GoTo done
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, L1_1_b)
                FileClose(1)
            ' For a List2_0 source every field is copied as in the 1.x branches, except the
            ' password, which passes through Crypt.Decrypt.
            Case FileTypes.List2_0
                Dim L2_0 As New List2_0, L1_1 As New List1_1
                FileOpen(1, txtpath.Text, OpenMode.Binary)
                FileGet(1, L2_0)
                FileClose(1)
                L1_1.FileVersion = "1.2"
                ReDim L1_1.Files(L2_0.Files.GetUpperBound(0))
                ReDim L1_1.Folders(L2_0.Folders.GetUpperBound(0))
                For i = 0 To L2_0.Files.GetUpperBound(0)
                    L1_1.Files(i).Name = L2_0.Files(i).Name
                    L1_1.Files(i).Path = L2_0.Files(i).Path
                    L1_1.Files(i).Adder.AddItems = L2_0.Files(i).Adder.AddItems
                    L1_1.Files(i).Adder.AutoLogIn = L2_0.Files(i).Adder.AutoLogIn
                    L1_1.Files(i).Adder.ChangeOther = L2_0.Files(i).Adder.ChangeOther
                    L1_1.Files(i).Adder.EditACL = L2_0.Files(i).Adder.EditACL
                    L1_1.Files(i).Adder.LoadList = L2_0.Files(i).Adder.LoadList
                    L1_1.Files(i).Adder.LoadUser = L2_0.Files(i).Adder.LoadUser
                    L1_1.Files(i).Adder.Name = L2_0.Files(i).Adder.Name
                    ' A fresh Crypt is built per entry with the same fixed settings as the other
                    ' handlers. D = i + 2 ties the result to the entry's position; the fourth
                    ' folder, index 3, uses D = 5. Reordering entries before this point would
                    ' change which D each password is decrypted with.
                    Dim crp As New Crypt
                    crp.AValue = 1
                    crp.BValue = 86
                    crp.CValue = 15
                    crp.DValue = i + 2
                    crp.MValue = 5
                    crp.QValue = 4
                    L1_1.Files(i).Adder.PWD = crp.Decrypt(L2_0.Files(i).Adder.PWD)
                    L1_1.Files(i).Adder.RemoveItems = L2_0.Files(i).Adder.RemoveItems
                    L1_1.Files(i).Adder.SaveList = L2_0.Files(i).Adder.SaveList
                    L1_1.Files(i).Adder.SaveUser = L2_0.Files(i).Adder.SaveUser
                    L1_1.Files(i).Adder.SeeACL = L2_0.Files(i).Adder.SeeACL
                Next
                For i = 0 To L2_0.Folders.GetUpperBound(0)
                    L1_1.Folders(i).Name = L2_0.Folders(i).Name
                    L1_1.Folders(i).Path = L2_0.Folders(i).Path
                    L1_1.Folders(i).Adder.AddItems = L2_0.Folders(i).Adder.AddItems
                    L1_1.Folders(i).Adder.AutoLogIn = L2_0.Folders(i).Adder.AutoLogIn
                    L1_1.Folders(i).Adder.ChangeOther = L2_0.Folders(i).Adder.ChangeOther
                    L1_1.Folders(i).Adder.EditACL = L2_0.Folders(i).Adder.EditACL
                    L1_1.Folders(i).Adder.LoadList = L2_0.Folders(i).Adder.LoadList
                    L1_1.Folders(i).Adder.LoadUser = L2_0.Folders(i).Adder.LoadUser
                    L1_1.Folders(i).Adder.Name = L2_0.Folders(i).Adder.Name
                    ' The folder loop builds its own Crypt with D taken from the folder index, so
                    ' Folders(0) again starts at D = 2.
                    Dim crp As New Crypt
                    crp.AValue = 1
                    crp.BValue = 86
                    crp.CValue = 15
                    crp.DValue = i + 2
                    crp.MValue = 5
                    crp.QValue = 4
                    L1_1.Folders(i).Adder.PWD = crp.Decrypt(L2_0.Folders(i).Adder.PWD)
                    L1_1.Folders(i).Adder.RemoveItems = L2_0.Folders(i).Adder.RemoveItems
                    L1_1.Folders(i).Adder.SaveList = L2_0.Folders(i).Adder.SaveList
                    L1_1.Folders(i).Adder.SaveUser = L2_0.Folders(i).Adder.SaveUser
                    L1_1.Folders(i).Adder.SeeACL = L2_0.Folders(i).Adder.SeeACL
                Next
                If Not cmdlineUpdate Then
                    Save.Title = "Select a file"
                    Save.Filter = "FilesAndFolders Access list|*.FFA"
                    Save.FilterIndex = 0
                    If Save.ShowDialog = Windows.Forms.DialogResult.Cancel Then GoTo done
                    OutputPath = Save.FileName
                End If
                IO.File.Delete(OutputPath)
                FileOpen(1, OutputPath, OpenMode.Binary)
                FilePut(1, L1_1)
                FileClose(1)
        End Select
        ' Reached after any branch writes its output, and when no branch matches DataType.
        RaiseEvent UpdateCompleted()
done:
        Exit Sub
ErrorHandler:
        ' A file that fails to read or write is logged as an error, and file number 1 is closed for
        ' the next conversion.
        FileClose(1)
        ' The error text is passed on with the Error message type; the event is not raised on this
        ' path.
        Msg.AddMesage(Err.Description, Messages.MessageTypes.Error)
    End Sub
#End Region
End Class

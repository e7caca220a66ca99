' Lets the user split the current list by moving checked records out of it. The form's two
' checklists are filled from frmmain.SaveFile's Files and Folders arrays in index order, so each
' checked position maps straight back to a record. Saving writes the checked records to a .FFA
' file the user picks. If chkdelete is ticked, the unchecked records are written over the
' program's List.FFA and frmmain reloads it. Both writes use file number 1, which the error
' handler also closes.
Imports Languages.FilesAndFoldersAccess

Public Class frmtemplist

    Private Sub frmtemplist_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TempList.frmtemplist.InterfaceTexts(Me, frmmain.LangID)
        ' Clearing first keeps list positions equal to array indices, which cmdsave_Click relies
        ' on.
        lstfiles.Items.Clear()
        lstfolders.Items.Clear()
        For a As Integer = 0 To frmmain.SaveFile.Files.GetUpperBound(0)
            lstfiles.Items.Add(frmmain.SaveFile.Files(a).Name)
        Next a
        For a As Integer = 0 To frmmain.SaveFile.Folders.GetUpperBound(0)
            lstfolders.Items.Add(frmmain.SaveFile.Folders(a).Name)
        Next a
    End Sub

    Private Sub cmdcancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdcancel.Click
        Me.Close()
    End Sub

    Private Sub cmdsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdsave.Click
        On Error GoTo ErrorHandler
        frmmain.Save.Title = "Select a file"
        frmmain.Save.Filter = "FilesAndFolders Access List|*.FFA"
        frmmain.Save.FilterIndex = 0
        Select Case frmmain.Save.ShowDialog
            Case Windows.Forms.DialogResult.Cancel
                Exit Sub
            Case Else
                Dim TempList As New frmmain.List
                TempList.FileVersion = frmmain.ListFileVer
                ' With nothing checked the upper bound is -1, which gives an empty array, and the
                ' copy loop below does not run.
                ReDim TempList.Files(lstfiles.CheckedItems.Count - 1)
                ReDim TempList.Folders(lstfolders.CheckedItems.Count - 1)
                For a As Integer = 0 To TempList.Files.GetUpperBound(0)
                    ' CheckedIndices lists positions in ascending order, so exported records keep
                    ' their original order.
                    TempList.Files(a) = frmmain.SaveFile.Files(lstfiles.CheckedIndices(a))
                Next a
                For a As Integer = 0 To TempList.Folders.GetUpperBound(0)
                    TempList.Folders(a) = frmmain.SaveFile.Folders(lstfolders.CheckedIndices(a))
                Next a
                FileOpen(1, frmmain.Save.FileName, OpenMode.Binary)
                FilePut(1, TempList)
                FileClose(1)
                If chkdelete.Checked = True Then
                    Dim TempSaveFile As New frmmain.List
                    TempSaveFile.FileVersion = frmmain.ListFileVer
                    ' The size is the total minus the checked count. For example, 5 files with 2
                    ' checked gives upper bound 2, which is three slots, filled in order by
                    ' counter a.
                    ReDim TempSaveFile.Files(lstfiles.Items.Count - lstfiles.CheckedItems.Count - 1)
                    ReDim TempSaveFile.Folders(lstfolders.Items.Count - lstfolders.CheckedItems.Count - 1)
                    Dim a As Integer = 0
                    Dim b As Integer = 0
                    For c As Integer = 0 To lstfiles.Items.Count - 1
                        If lstfiles.GetItemChecked(c) = False Then
                            TempSaveFile.Files(a) = frmmain.SaveFile.Files(c)
                            a = a + 1
                        End If
                    Next c
                    For c As Integer = 0 To lstfolders.Items.Count - 1
                        If lstfolders.GetItemChecked(c) = False Then
                            TempSaveFile.Folders(b) = frmmain.SaveFile.Folders(c)
                            b = b + 1
                        End If
                    Next c
                    ' Overwrites the program's own list with only the unchecked records, and
                    ' LoadList then refreshes frmmain from that file.
                    FileOpen(1, frmmain.ProgPath & "\List.FFA", OpenMode.Binary)
                    FilePut(1, TempSaveFile)
                    FileClose(1)
                    frmmain.LoadList()
                End If
                Me.Close()
        End Select
        Exit Sub

ErrorHandler:
        frmmain.AddLog(MsgLog.General.ErrorOcc(frmmain.LangID))
        FileClose(1)
        ' Nxt continues after the failing statement, Same leaves the handler, and Exi saves the
        ' log and ends the application.
        Select Case MsgError.MsgError.MsgError(Me, Err)
            Case MsgError.Resume.Nxt
                Resume Next
            Case MsgError.Resume.Same
                Exit Sub
            Case MsgError.Resume.Exi
                frmmain.DoSaveLog()
                End
        End Select
    End Sub

End Class

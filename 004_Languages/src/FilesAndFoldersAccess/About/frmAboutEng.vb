Namespace FilesAndFoldersAccess.AboutEng
''' <summary>
''' About window in English: ShowAbout fills the version, the developer and the description.
''' </summary>
Friend Class frmAboutEng

    Private Sub cmdok_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdok.Click
        Me.Close()
    End Sub
End Class
End Namespace

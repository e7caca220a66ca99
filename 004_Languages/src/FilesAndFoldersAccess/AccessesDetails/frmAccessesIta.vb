' Declares a Friend form class that handles its own Load event with an empty handler.
Namespace FilesAndFoldersAccess.AccessesDetailsIta
Friend Class frmAccessesIta

    Private Sub frmAccessesIta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace

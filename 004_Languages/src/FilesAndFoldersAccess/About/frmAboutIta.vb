Namespace FilesAndFoldersAccess.AboutIta
''' <summary>
''' About window in Italian: the English window with its own captions in Italian.
''' </summary>
Friend Class frmAboutIta
    Inherits AboutEng.frmAboutEng

    Public Sub New()
        Me.Text = "Informazioni su Files & Folders Access"
        Me.Label1.Text = "Versione:"
        Me.Label2.Text = "Sviluppatore:"
    End Sub
End Class
End Namespace

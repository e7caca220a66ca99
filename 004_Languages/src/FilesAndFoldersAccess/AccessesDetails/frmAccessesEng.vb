' Declares the class frmAccessesEng, visible only within its own assembly.
Namespace FilesAndFoldersAccess.AccessesDetailsEng
Friend Class frmAccessesEng

End Class
End Namespace

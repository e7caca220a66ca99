' Stand-in for My.Computer.FileSystem, compiled into the program that links this file. Mono's Visual
' Basic run-time library sends My.Computer.FileSystem.DeleteFile(file, showUI, recycle) to
' DeleteDirectory, so the file is not deleted ("Could not find directory"). Here My.Computer.FileSystem
' is the run-time's own Microsoft.VisualBasic.FileIO.FileSystem, whose members do the same work
' rightly, plus the SpecialDirectories of the run-time's proxy.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property FileSystem As New MyFileSystem
    End Class

    Friend Class MyFileSystem
        Inherits Global.Microsoft.VisualBasic.FileIO.FileSystem

        Public ReadOnly Property SpecialDirectories As Global.Microsoft.VisualBasic.MyServices.SpecialDirectoriesProxy
            Get
                Return New Global.Microsoft.VisualBasic.Devices.ServerComputer().FileSystem.SpecialDirectories
            End Get
        End Property
    End Class

End Namespace

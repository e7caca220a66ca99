' Stand-in for the Windows Script Host shortcut maker (WshShell / IWshShortcut), which is not to
' be had here. It holds only the members the installer calls. Save writes the shortcut file at the
' given path as plain text in ini form: a [Shortcut] section with one line per value.
Namespace IWshRuntimeLibrary

    Public Class WshShell
        Public Function CreateShortcut(ByVal PathLink As String) As IWshShortcut
            Return New IWshShortcut With {.FullName = PathLink}
        End Function
    End Class

    Public Class IWshShortcut
        Public FullName As String
        Public TargetPath As String = ""
        Public WindowStyle As Integer
        Public Arguments As String = ""
        Public Description As String = ""
        Public IconLocation As String = ""

        Public Sub Save()
            IO.File.WriteAllText(FullName, "[Shortcut]" & vbCrLf & "TargetPath=" & TargetPath & vbCrLf & _
                "Arguments=" & Arguments & vbCrLf & "WindowStyle=" & WindowStyle & vbCrLf & _
                "Description=" & Description & vbCrLf & "IconLocation=" & IconLocation & vbCrLf)
        End Sub
    End Class

End Namespace

Namespace Global.BFFAIToFT

    ''' <summary>
    ''' The installer's way into FileTools: its update converts an older users or list file to
    ''' version 2.0 with FileTools' own window and Convert items, as a user of FileTools would.
    ''' </summary>
    Public Class Update
        ''' <summary>The kinds of data file that the update converts.</summary>
        Public Enum FileTypes
            Users
            List
        End Enum

        Public DataType As FileTypes
        Public InputPath As String
        Public OutputPath As String

        Public Function UpdateUsers() As Boolean
            Return Convert(FileTools.frmmain.FileTypes.UsersList2_0)
        End Function

        Public Function UpdateList() As Boolean
            Return Convert(FileTools.frmmain.FileTypes.List2_0)
        End Function

        ''' <summary>
        ''' FileTools recognises InputPath (Information), converts it into OutputPath with the 2.0 item
        ''' of DataType (a file already at 2.0 is left as it is) and recognises OutputPath. True when
        ''' OutputPath then holds Version.
        ''' </summary>
        Private Function Convert(ByVal Version As FileTools.frmmain.FileTypes) As Boolean
            Dim Tool As FileTools.frmmain = FileTools.My.MyProject.Forms.frmmain
            Tool.Show()
            Tool.txtpath.Text = InputPath
            Tool.cmdinfo.PerformClick()
            Tool.cmdlineUpdate = True
            Tool.OutputPath = OutputPath
            If DataType = FileTypes.Users Then Tool.mnuusers2_0_Click(Tool, EventArgs.Empty) Else Tool.mnulist2_0_Click(Tool, EventArgs.Empty)
            Tool.txtpath.Text = OutputPath
            Tool.cmdinfo.PerformClick()
            Convert = Tool.DataType = Version
            Tool.Close()
        End Function
    End Class

End Namespace

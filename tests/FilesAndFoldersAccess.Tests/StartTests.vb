' Starts the program once in each of two languages and checks that the start logs in as Admin,
' whose stored password is Admin, and gives the Exit and LogIn information menu items that
' language's texts. Parallel test runs are turned off for the whole assembly.
Imports FilesAndFolders_Access

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests
    <Theory>
    <InlineData(0, "Exit", "LogIn information")>
    <InlineData(1, "Esci", "Informazioni sul login")>
    Public Sub Start_LogsInAsAdminAndSetsTheMenuTextsOfTheLanguage(ByVal LangID As Integer, ByVal ExitText As String, ByVal InfoText As String)
        Dim Main As frmmain = Ffa.Start(LangID)
        Try
            Assert.True(Main.Logged)
            Assert.Equal("Admin", Main.LoggedUser.Name)
            Assert.Equal("Admin", Main.UsersFile.Users(0).PWD)
            Assert.Equal(ExitText, CType(Ffa.Part(Main, "ExitToolStripMenuItem"), ToolStripItem).Text)
            Assert.Equal(InfoText, CType(Ffa.Part(Main, "LogInInformationToolStripMenuItem"), ToolStripItem).Text)
        Finally
            Main.Close()
        End Try
    End Sub
End Class

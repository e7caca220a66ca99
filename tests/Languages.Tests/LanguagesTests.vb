' Checks that the program's windows show the right texts for language IDs 0 and 1. The About
' window opens modally, so its test runs the call through Dialogs.WithAnswers, which reads its
' labels and clicks OK. The access-types window is read as the owner's first owned form, and the
' confirm-password texts are applied to a bare form. Parallel test runs are disabled because
' Dialogs scans every open form, so another test's windows could be seen.
Imports Languages.FilesAndFoldersAccess

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class LanguagesTests

    Private Shared Function Infos() As ApplicationServices.AssemblyInfo
        Return New ApplicationServices.AssemblyInfo(GetType(LanguagesTests).Assembly)
    End Function

    Private Shared Function FindText(ByVal Parent As Control, ByVal Name As String) As String
        ' Searches nested controls too and takes the first match; it throws when no control has
        ' that name.
        Return Parent.Controls.Find(Name, True)(0).Text
    End Function

    <Theory>
    <InlineData(0, "Version:")>
    <InlineData(1, "Versione:")>
    Public Sub ShowAbout_OpensTheAboutWindowOfTheLanguageWithTheVersion(ByVal LangID As Integer, ByVal Caption As String)
        Using Owner As New Form
            Owner.Show()
            Dim Version As String = ""
            Dim Label As String = ""
            ' ShowAbout blocks until the answer clicks OK, and that click closes the window.
            Dim Seen = Dialogs.WithAnswers(Sub() Main.frmMain.ShowAbout(Owner, LangID, Infos()),
                                           Sub(f)
                                               Version = FindText(f, "lblversion")
                                               Label = FindText(f, "Label1")
                                               Dialogs.Click(f, "OK")
                                           End Sub)
            ' Exactly one new window must have opened.
            Assert.Single(Seen)
            Dim v = GetType(LanguagesTests).Assembly.GetName().Version
            Assert.Equal(v.Major & "." & v.Minor & "." & v.Build & "." & v.Revision, Version)
            Assert.Equal(Caption, Label)
        End Using
    End Sub

    <Theory>
    <InlineData(0, "Access Types", "In this table")>
    <InlineData(1, "Tipi di accesso", "In questa tabella")>
    Public Sub ShowAccesses_OpensTheAccessTypesWindowOfTheLanguage(ByVal LangID As Integer, ByVal Title As String, ByVal Heading As String)
        Using Owner As New Form
            Owner.Show()
            Main.frmMain.ShowAccesses(Owner, LangID)
            ' The call has already returned, so the window is still open and is closed by hand
            ' below.
            Dim Shown As Form = Owner.OwnedForms(0)
            Assert.Equal(Title, Shown.Text)
            Assert.StartsWith(Heading, FindText(Shown, "Label1"))
            ' Only direct children are searched; both languages list 23 entries.
            Assert.Equal(23, CType(Shown.Controls.Find("ListView1", False)(0), ListView).Items.Count)
            Shown.Close()
        End Using
    End Sub

    <Fact>
    Public Sub InterfaceTexts_SetsTheTextsOfTheConfirmPasswordWindow()
        Using Form As New Form
            Form.Controls.Add(New Label With {.Name = "Label1"})
            Form.Controls.Add(New Button With {.Name = "cmdconfirm"})
            ' The form needs only the controls that InterfaceTexts sets.
            ConfirmPWD.frmConfirmPWD.InterfaceTexts(Form, 1)
            Assert.Equal("Conferma Password", Form.Text)
            Assert.Equal("Conferma", FindText(Form, "cmdconfirm"))
        End Using
    End Sub
End Class

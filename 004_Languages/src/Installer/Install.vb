' Localizes the installing step of the installer. One routine relabels a form's title and named
' child controls for language 0 (English) or 1 (Italian). Two functions return the installed and
' not-installed status messages and fall back to English for unknown IDs.
Namespace Installer

Public Module Install

    ''' <summary>
    ''' Controls.Find with False searches only the form's direct children, and indexing the result
    ''' with (0) throws if nothing matches, so the form must hold Label2, Label1, cmdnext and
    ''' cmdback at top level. An ID other than 0 or 1 leaves all texts unchanged.
    ''' </summary>
    Public Sub InterfaceTexts(ByRef Form As Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0
                Form.Text = "Files & Folders Access - Installing"
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Installing"
                Form.Controls.Find("Label1", False)(0).Text = "Working ..."
                Form.Controls.Find("cmdnext", False)(0).Text = "Finish"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Back"
            Case 1
                Form.Text = "Files & Folders Access - Installazione"
                Form.Controls.Find("Label2", False)(0).Text = "Files && Folders Access - Installazione"
                Form.Controls.Find("Label1", False)(0).Text = "In corso ..."
                Form.Controls.Find("cmdnext", False)(0).Text = "Completato"
                Form.Controls.Find("cmdback", False)(0).Text = "<- Indietro"
        End Select
    End Sub
    
    Public Function AppNotInstalled(ByVal LangId As Integer) As String
        Select Case LangId
            Case Is = 0
                Return "The application is not installed!"
            Case Is = 1
                Return "L'applicazione non è installata!"
            Case Else
                Return "The application is not installed!"
        End Select
    End Function

    Public Function AppInstalled(ByVal LangId As Integer) As String
        Select Case LangId
            Case Is = 0
                Return "The application has alredy been installed!"
            Case Is = 1
                Return "L'applicazione è già stata installata!"
            Case Else
                Return "The application has alredy been installed!"
        End Select
    End Function
End Module
End Namespace

' Sets the license step's window title, caption label and agree and decline button texts in
' English (ID 0) or Italian (ID 1); other IDs change nothing.
Namespace Installer

Public Module License

    ''' <summary>
    ''' Each named control must be a direct child of the form, because Find(..., False)(0) throws
    ''' when nothing matches.
    ''' </summary>
    Public Sub InterfaceTexts(ByRef Form As Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0
                Form.Text = "Files & Folders Access - License"
                Form.Controls.Find("Label1", False)(0).Text = "License:"
                Form.Controls.Find("cmdnext", False)(0).Text = "I Agree ->"
                Form.Controls.Find("cmdclose", False)(0).Text = "I DO NOT agree"
            Case 1
                Form.Text = "Files & Folders Access - Licenza"
                Form.Controls.Find("Label1", False)(0).Text = "Licenza:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Accetto ->"
                Form.Controls.Find("cmdclose", False)(0).Text = "NON accetto"
        End Select
    End Sub

End Module
End Namespace

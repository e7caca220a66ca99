' Provides the installer's welcome step. One function builds the multi-line introduction that
' describes ACL editing and the system requirements, and one routine relabels the welcome form.
' Both key on a language ID, 0 for English and 1 for Italian. For other IDs the text function
' falls back to English, while the routine leaves the form unchanged.
Namespace Installer

Public Module Welcome

    Public Function WelcomeText(ByVal LangID As Integer) As String
        Select Case LangID
            Case 0
                ' Lines are joined with vbCrLf, and the doubled vbCrLf leaves a blank line before
                ' the requirements list.
                Return "Welcome in 'Files & Folders Access'." & vbCrLf & "This program has been created to allow windows users to change the element in the ACL of files and folders." & vbCrLf & "What is ACL?" & vbCrLf & "ACL is an acronym and it means Access Control List." & vbCrLf & "This list can be used to change the rights of the users to use or to edit a file or a folder." & vbCrLf & vbCrLf & "System requirements:" & vbCrLf & "-Windows 2000" & vbCrLf & "-Windows XP" & vbCrLf & "-NTFS formatted disc."
            Case 1
                Return "Benvenuti in 'Files & Folders Access'." & vbCrLf & "Questo programma è stato creato per permettere agli utenti di windows di cambiare la ACL dei file e delle cartelle." & vbCrLf & "Cos'è ACL?" & vbCrLf & "ACL è un'acronimo ed indica Lista di Controllo Accessi (Access Control List)" & vbCrLf & "Questa lista può essere usata per cambiare i diritti per l'uso o la modifica di un file o una cartella." & vbCrLf & vbCrLf & "Requisiti di sistema:" & vbCrLf & "-Windows XP (certificato)" & vbCrLf & "-Disco formattato NTFS."
            Case Else
                ' This text is identical to the English one, so unsupported IDs still get a
                ' readable welcome.
                Return "Welcome in 'Files & Folders Access'." & vbCrLf & "This program has been created to allow windows users to change the element in the ACL of files and folders." & vbCrLf & "What is ACL?" & vbCrLf & "ACL is an acronym and it means Access Control List." & vbCrLf & "This list can be used to change the rights of the users to use or to edit a file or a folder." & vbCrLf & vbCrLf & "System requirements:" & vbCrLf & "-Windows 2000" & vbCrLf & "-Windows XP" & vbCrLf & "-NTFS formatted disc."
        End Select
    End Function

    ''' <summary>
    ''' Requires Label2, Label1, cmdnext, cmdclose and cmdhelp as direct children of the form; if
    ''' one is missing, the (0) lookup throws and the remaining updates stop.
    ''' </summary>
    Public Sub InterfaceTexts(ByRef Form As Windows.Forms.Form, ByVal LangID As Integer)
        Select Case LangID
            Case 0
                Form.Text = "Welcome in Files & Folders Access"
                ' The label doubles & to display it literally, while the form title uses a single
                ' one.
                Form.Controls.Find("Label2", False)(0).Text = "Welcome in Files && Folders Access Installer"
                Form.Controls.Find("Label1", False)(0).Text = "Select a language:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Next ->"
                Form.Controls.Find("cmdclose", False)(0).Text = "Close"
                Form.Controls.Find("cmdhelp", False)(0).Text = "Help"
            Case 1
                Form.Text = "Benvenuto in Files & Folders Access"
                Form.Controls.Find("Label2", False)(0).Text = "Benvenuto nel programma di installazione di Files && Folders Access"
                Form.Controls.Find("Label1", False)(0).Text = "Scegli una lingua:"
                Form.Controls.Find("cmdnext", False)(0).Text = "Continua ->"
                Form.Controls.Find("cmdclose", False)(0).Text = "Chiudi"
                Form.Controls.Find("cmdhelp", False)(0).Text = "Aiuto"
        End Select
    End Sub
End Module
End Namespace

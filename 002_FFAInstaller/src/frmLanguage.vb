' Language-selection first step of the installer: loading fills the language list, picking a
' language switches the form texts into it, and Next stores the chosen index in the shared Lang
' value before handing over to frmLicense. Next can also run a disc check when DoCheck is True,
' but Load sets it to False, so by default Next goes straight on. Close and Help use the selected
' index for their messages, falling back to English before any choice is made.
Imports Languages
Imports System.IO

Public Class frmLanguage
    Dim DoCheck As Boolean = True

    ''' <summary>
    ''' Draws two 2-pixel bands at y 47-48 and 342-343; each pass narrows the line by one pixel per
    ''' side and shifts the colour from white (i=0) towards pure blue (i=255), so the middle ends
    ''' bluest and the edges fade to white.
    ''' </summary>
    Private Sub frmLanguage_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        Dim g As Graphics = Me.CreateGraphics
        Dim i As Integer
        For i = 0 To 255

            Dim col As Color = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(col)
                g.DrawLine(P, i, 48, 500 - i, 48)
                g.DrawLine(P, i, 47, 500 - i, 47)
            End Using

        Next

        For i = 0 To 255

            Dim col As Color = Color.FromArgb(255 - i, 255 - i, 255)

            Using P As New Pen(col)
                g.DrawLine(P, i, 343, 500 - i, 343)
                g.DrawLine(P, i, 342, 500 - i, 342)
            End Using

        Next
        g.Dispose()
    End Sub

    Private Sub cmdclose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdclose.Click

        Dim Msg As String = "Do you really want exit?"
        ' SelectedIndex is -1 until the user picks a language, so the English default stays in
        ' that case.
        If Not cmblang.SelectedIndex = -1 Then Msg = Installer.General.CloseMsg(cmblang.SelectedIndex)
        If MsgBox(Msg, MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            End
        End If
    End Sub


    Private Sub frmLanguage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cmblang.Items.Clear()
        Dim i

        ' The loop runs up to the upper bound of the returned array, so every language it holds
        ' becomes an item, and item positions match the language indexes used elsewhere.
        For i = 0 To Languages.Languages.AvvLang().GetUpperBound(0)

            cmblang.Items.Add(Languages.Languages.AvvLang()(i))

        Next
        DoCheck = False 'set DoCheck in false
        'hide CDkey Textbox and its label
        txtcdkey.Visible = False
        Label3.Visible = False
    End Sub


    Private Sub cmdnext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdnext.Click


        ' When the check runs it needs the program to start from an optical drive; any other drive
        ' type ends the application.
        If DoCheck Then
            Dim xCheck As Boolean = False

            Dim CdName As String 'label of current cd-rom

            ' The first three characters of the install path give the drive root, for example
            ' "D:\".
            Dim di As System.IO.DriveInfo = New System.IO.DriveInfo(My.Application.Info.DirectoryPath.Substring(0, 3))

            xCheck = (di.DriveType = System.IO.DriveType.CDRom) 'check if the source is a cd-rom

            If xCheck = False Then
                MsgBox(Languages.Authentication.FFAInstaller.WrongDisc(cmblang.SelectedIndex), MsgBoxStyle.Critical)
                End
            End If

            'dim the CdName variable
            CdName = "Not valid disc"

            'string that define a string with computer name in it (in this cas ".")
            Dim strComputer As Object = "."

            'take the WMI service of the computer
            Dim objWMIService As Object = GetObject("winmgmts:\\" & strComputer & "\root\cimv2")

            'take the list of the cd-rom drives
            Dim colItems As Object = objWMIService.ExecQuery("Select * from Win32_CDROMDrive")

            'Dim wich cd-rom drive take the object
            Dim objItem As Object

            'loop for all the drive
            For Each objItem In colItems

                'if the object bind with the current cd-rom drive create in the install path variable, continue
                If objItem.Id = My.Application.Info.DirectoryPath.Substring(0, 2) Then

                    'take the voulme serial number of the drive
                    CdName = objItem.VolumeSerialNumber

                End If

            Next
            ' Each key value sums the codes of a character from the front and its mirror from the
            ' end; with the fallback "Not valid disc", AValue is 78 ('N') + 99 ('c') = 177.
            Dim Cry As Crypt, A, B As String
            Cry = New Crypt 'create the object
            Cry.AValue = AscW(CdName.Chars(0)) + AscW(CdName.Chars(CdName.Length - 1))
            Cry.BValue = AscW(CdName.Chars(1)) + AscW(CdName.Chars(CdName.Length - 2))
            Cry.CValue = AscW(CdName.Chars(2)) + AscW(CdName.Chars(CdName.Length - 3))
            Cry.DValue = AscW(CdName.Chars(3)) + AscW(CdName.Chars(CdName.Length - 4))
            Cry.MValue = AscW(CdName.Chars(4)) + AscW(CdName.Chars(CdName.Length - 5))
            Cry.QValue = AscW(CdName.Chars(5)) + AscW(CdName.Chars(CdName.Length - 6))

            A = Cry.Encrypt(CdName)

            ' Decryption uses keys each one higher than those used to encrypt, and the result must
            ' equal the typed key text to proceed.
            Cry.AValue = AscW(CdName.Chars(0)) + AscW(CdName.Chars(CdName.Length - 1)) + 1
            Cry.BValue = AscW(CdName.Chars(1)) + AscW(CdName.Chars(CdName.Length - 2)) + 1
            Cry.CValue = AscW(CdName.Chars(2)) + AscW(CdName.Chars(CdName.Length - 3)) + 1
            Cry.DValue = AscW(CdName.Chars(3)) + AscW(CdName.Chars(CdName.Length - 4)) + 1
            Cry.MValue = AscW(CdName.Chars(4)) + AscW(CdName.Chars(CdName.Length - 5)) + 1
            Cry.QValue = AscW(CdName.Chars(5)) + AscW(CdName.Chars(CdName.Length - 6)) + 1
            B = Cry.Decrypt(A)

            If Not B = txtcdkey.Text Then
                MsgBox(Languages.Authentication.FFAInstaller.WrongDisc(cmblang.SelectedIndex), MsgBoxStyle.Critical)
                Exit Sub
            End If

        End If


        ' Lang must be set before frmLicense opens, because its Load reads Lang to choose its
        ' texts.
        Lang = cmblang.SelectedIndex
        frmLicense.Show()
        frmLicense.BringToFront()
        Me.Close()
    End Sub


    Private Sub cmblang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmblang.SelectedIndexChanged
        ' Next becomes usable only once a language is chosen, so Lang is always a real index when
        ' stored.
        cmdnext.Enabled = True
        txtwelcome.Text = Installer.Welcome.WelcomeText(cmblang.SelectedIndex)
        Installer.Welcome.InterfaceTexts(Me, cmblang.SelectedIndex)
    End Sub

    Private Sub cmdhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdhelp.Click
        On Error GoTo rig

        Dim ProcessInfo As System.Diagnostics.ProcessStartInfo

        ProcessInfo = New System.Diagnostics.ProcessStartInfo

        ProcessInfo.FileName = My.Application.Info.DirectoryPath & "\Help\index.htm"
        System.Diagnostics.Process.Start(ProcessInfo)
        Exit Sub
rig:
        ' The error dialog's answer picks retrying the launch, skipping the failed line, or ending
        ' the program.
        Select Case MsgError.MsgError.MsgError(Me, Err)

            Case vbRetry
                Resume
            Case vbIgnore
                Resume Next
            Case vbAbort
                End
        End Select
    End Sub


End Class

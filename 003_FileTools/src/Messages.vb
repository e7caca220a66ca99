''' <summary>
''' Class for Listview Messages
''' </summary>
Public Class Messages

#Region "Values"

    ''' <summary>
    ''' Do Scroll
    ''' </summary>
    Private DoScroll As Boolean = True
    ''' <summary>
    ''' Include Date
    ''' </summary>
    Private IncludeDate As Boolean = True

#Region "Properties"


    ''' <summary>
    ''' Get or Set Scroll
    ''' </summary>
    Public Property Scroll() As Boolean
        Get
            Return DoScroll
        End Get
        Set(ByVal value As Boolean)
            DoScroll = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set if Will Include Date
    ''' </summary>
    Public Property AddDate() As Boolean
        Get
            Return IncludeDate
        End Get
        Set(ByVal value As Boolean)
            IncludeDate = value
        End Set
    End Property

#End Region

#End Region

#Region "Functions"

    ''' <summary>
    ''' Função que adiciona uma mensagem
    ''' </summary>
    ''' <param name="Text">Mensagem</param>
    ''' <param name="Type">Tipo de mensagem</param>
    Sub AddMesage(ByVal Text As String, ByVal Type As MessageTypes)
        If IncludeDate Then
            Text = Now.Day & "/" & Now.Month & "/" & Now.Year & " " & Now.Hour & ":" & Now.Minute & ":" & Now.Second & " - " & Text
        End If
        Select Case Type
            Case MessageTypes.Info
                frmmain.lstnotes.Items.Add(Text, 0).ForeColor = Color.FromArgb(0, 255, 0)
            Case MessageTypes.Notice
                frmmain.lstnotes.Items.Add(Text, 1).ForeColor = Color.FromArgb(248, 152, 7)
            Case MessageTypes.Error
                frmmain.lstnotes.Items.Add(Text, 2).ForeColor = Color.FromArgb(255, 0, 0)
            Case MessageTypes.Note
                frmmain.lstnotes.Items.Add(Text, 3).ForeColor = Color.FromArgb(128, 128, 255)
        End Select
        frmmain.lblwidth.Text = Text
        Dim itemwidth As Integer = frmmain.lblwidth.Width + 17
        If itemwidth > frmmain.lstnotes.Columns(0).Width Then
            frmmain.lstnotes.Columns(0).Width = itemwidth
        End If
        If DoScroll Then frmmain.lstnotes.Items.Item(frmmain.lstnotes.Items.Count - 1).EnsureVisible()
        frmmain.lstnotes.Update()
    End Sub
    ''' <summary>
    ''' Clears Messages
    ''' </summary>
    Sub Clear()
        frmmain.lstnotes.Items.Clear()
    End Sub

#End Region

#Region "Enumeration"

    ''' <summary>
    ''' Message Types
    ''' </summary>
    Public Enum MessageTypes
        ''' <summary>
        ''' Info
        ''' </summary>
        Info = 0
        ''' <summary>
        ''' Notice
        ''' </summary>
        Notice = 1
        ''' <summary>
        ''' Error
        ''' </summary>
        [Error] = 2
        ''' <summary>
        ''' Note
        ''' </summary>
        Note = 3
    End Enum

#End Region

End Class

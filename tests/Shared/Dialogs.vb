''' <summary>
''' Runs test code that opens modal windows: each window that the code opens is looked at and
''' closed by the test's own answer, in the order they appear.
''' </summary>
Public Module Dialogs

    ''' <summary>
    ''' Runs Action; each time a new window is shown modally (or a form opens), Answer is called with
    ''' it and must close it. Returns the windows seen, in order.
    ''' </summary>
    Public Function WithAnswers(ByVal Action As Action, ByVal Answer As Action(Of Form)) As List(Of Form)
        Dim Seen As New List(Of Form)
        Dim Known As New List(Of Form)
        For Each f As Form In Application.OpenForms
            Known.Add(f)
        Next
        Dim Timer As New Timer With {.Interval = 200}
        AddHandler Timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms
                                       If Not Known.Contains(f) AndAlso f.Visible Then
                                           Known.Add(f)
                                           Seen.Add(f)
                                           Answer(f)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        Timer.Start()
        Try
            Action()
        Finally
            Timer.Stop()
            Timer.Dispose()
        End Try
        Return Seen
    End Function

    ''' <summary>
    ''' Clicks the button whose text is Text on Form.
    ''' </summary>
    Public Sub Click(ByVal Form As Form, ByVal Text As String)
        For Each c As Control In Form.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = Text Then
                CType(c, Button).PerformClick()
                Return
            End If
        Next
        Throw New InvalidOperationException("No button " & Text & " on " & Form.Text)
    End Sub
End Module

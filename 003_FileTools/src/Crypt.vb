''' <summary>
''' Class for Crypt Operations
''' </summary>
Public Class Crypt

#Region "Values"

    ''' <summary>
    ''' M Value
    ''' </summary>
    Private M, Q As Double
    ''' <summary>
    ''' A Value
    ''' </summary>
    Private A, B, C, D, R As Double
    ''' <summary>
    ''' Text to Encode
    ''' </summary>
    Private Text, Encrypted, Decrypted As String

#Region "Properties"

    ''' <summary>
    ''' Get or Set M Value
    ''' </summary>
    ''' <remarks>M Value must be different than Zero</remarks>
    Public Property MValue() As Int64
        Get
            Return M
        End Get
        Set(ByVal value As Int64)
            M = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set Q Value
    ''' </summary>
    ''' <remarks>Q Value must not be negative</remarks>
    Public Property QValue() As Int64
        Get
            Return Q
        End Get
        Set(ByVal value As Int64)
            Q = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set A Value
    ''' </summary>
    ''' <remarks>A Value must be different than Zero</remarks>
    Public Property AValue() As Int64
        Get
            Return A
        End Get
        Set(ByVal value As Int64)
            A = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set B Value
    ''' </summary>
    ''' <remarks>B Value must be different than Zero</remarks>
    Public Property BValue() As Int64
        Get
            Return B
        End Get
        Set(ByVal value As Int64)
            B = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set C Value
    ''' </summary>
    Public Property CValue() As Int64
        Get
            Return C
        End Get
        Set(ByVal value As Int64)
            C = value
        End Set
    End Property
    ''' <summary>
    ''' Get or Set D Value
    ''' </summary>
    ''' <remarks>D Value must be different than Zero</remarks>
    Public Property DValue() As Int64
        Get
            Return D
        End Get
        Set(ByVal value As Int64)
            D = value
        End Set
    End Property

#End Region

#End Region

#Region "Functions"

    ''' <summary>
    ''' Encryption Straight Line Function
    ''' </summary>
    ''' <param name="X">Char</param>
    ''' <returns>M*X+Q</returns>
    Private Function StrightLine(ByVal X As Double) As Double
        Return M * X + Q
    End Function
    ''' <summary>
    ''' Encryption Parabola Function
    ''' </summary>
    ''' <param name="Y">Straight Line Result</param>
    ''' <returns>A*y^2+B*y+C</returns>
    Private Function Parabola(ByVal Y As Double) As Double
        Return (Y ^ 2 * A) + (Y * B) + C
    End Function
    ''' <summary>
    ''' Encryption Root Function
    ''' </summary>
    ''' <param name="Z">Parabola Result</param>
    ''' <returns>(Z*D)^(1/2)/2$</returns>
    Private Function Root(ByVal Z As Double) As Double
        Return Math.Sqrt(Z * D) / 2
    End Function
    ''' <summary>
    ''' Encryption Function
    ''' </summary>
    ''' <param name="Text">Text to Encrypt</param>
    ''' <returns>Encrypted Test</returns>
    Public Function Encrypt(ByVal Text As String) As String
        Encrypted = ""
        If M = 0 Or Q < 0 Or D = 0 Or A = 0 Or B = 0 Then
            MsgBox(Languages.FilesAndFoldersAccess.Crypt.Messages.NotCryptable(FileTools.frmmain.LangID))
            Return Text
        End If
        For i As Integer = 0 To Len(Text) - 1
            Encrypted += Root(Parabola(StrightLine(AscW(Text(i))))) & "|"
        Next
        Return Encrypted
    End Function
    ''' <summary>
    ''' Decryption Power Function
    ''' </summary>
    ''' <param name="R">z$</param>
    ''' <returns>(2*z$)^2/D</returns>
    Private Function Power(ByVal R As Double) As Double
        Return (2 * R) ^ 2 / D
    End Function
    ''' <summary>
    ''' Decryption Parabola Function
    ''' </summary>
    ''' <param name="Z">(2*z$)^2/D</param>
    ''' <returns>(-B+((B^2-4*A*(C-Z))^(1/2))/(2*A)</returns>
    Private Function Parabola2(ByVal Z As Double) As Double
        Return (-B + Math.Sqrt(B ^ 2 - 4 * A * (C - Z))) / (2 * A)
    End Function
    ''' <summary>
    ''' Decryption Straight Line Function
    ''' </summary>
    ''' <param name="Y">(-B+((B^2-4*A*(C-Z))^(1/2))/(2*A)</param>
    ''' <returns>Y-Q/M</returns>
    Private Function StrightLine2(ByVal Y As Double) As Double
        Return (Y - Q) / M
    End Function
    ''' <summary>
    ''' Decryption Function
    ''' </summary>
    ''' <param name="Text">Text to Decrypt</param>
    ''' <returns>Decrypted Text</returns>
    Public Function Decrypt(ByVal Text As String) As String
        Decrypted = ""
        Dim [Char]() As String = Split(Text, "|")
        If M = 0 Or Q < 0 Or D = 0 Or A = 0 Or B = 0 Then
            MsgBox(Languages.FilesAndFoldersAccess.Crypt.Messages.NotCryptable(FileTools.frmmain.LangID))
            Return Text
        End If
        For i As Integer = 0 To [Char].GetUpperBound(0) - 1
            Decrypted += ChrW(StrightLine2(Parabola2(Power([Char](i)))))
        Next
        Return Decrypted
    End Function

#End Region

End Class

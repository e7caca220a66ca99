''' <summary>
''' Encodes text by sending each character's code point through a line (M, Q), a quadratic (A, B, C)
''' and a scaled square root (D), then writing each result followed by "|". Decrypt undoes those
''' steps in reverse order. The coefficients must be set through the Long properties before either
''' method is called. When M, D, A or B is zero, or Q is negative, both methods show a message and
''' return their input unchanged.
''' </summary>
Public Class Crypt
    Dim M, Q, A, B, C, D, R As Double
    Dim Text, Encrypted, Decrypted As String

    Public Property MValue() As Long
        Get
            Return CLng(M)
        End Get
        Set(ByVal value As Long)
            M = value
        End Set
    End Property

    Public Property QValue() As Long
        Get
            Return CLng(Q)
        End Get
        Set(ByVal value As Long)
            Q = value
        End Set
    End Property

    Public Property AValue() As Long
        Get
            Return CLng(A)
        End Get
        Set(ByVal value As Long)
            A = value
        End Set
    End Property

    Public Property BValue() As Long
        Get
            Return CLng(B)
        End Get
        Set(ByVal value As Long)
            B = value
        End Set
    End Property

    Public Property CValue() As Long
        Get
            Return CLng(C)
        End Get
        Set(ByVal value As Long)
            C = value
        End Set
    End Property

    Public Property DValue() As Long
        Get
            Return CLng(D)
        End Get
        Set(ByVal value As Long)
            D = value
        End Set
    End Property

    Private Function StrightLine(ByVal X As Double) As Double
        StrightLine = M * X + Q
    End Function

    Private Function Parabola(ByVal Y As Double) As Double
        Parabola = ((Y ^ 2) * A) + (Y * B) + C
    End Function

    Private Function Root(ByVal Z As Double) As Double
        ' Power is the inverse of this step; for example, Z=8 and D=2 give sqrt(16)/2=2, and
        ' Power(2)=16/2=8.
        Root = Math.Sqrt(Z * D) / 2.0#
    End Function

    Public Function Encrypt(ByVal Text As String) As String
        Encrypted = ""
        If M = 0.0# Or Q < 0.0# Or D = 0.0# Or (A = 0.0# Or B = 0.0#) Then
            MsgBox(Languages.FilesAndFoldersAccess.Crypt.Messages.NotCryptable(Variables.Lang))
            Encrypt = Text
        Else
            For I = 0 To Text.Length - 1
                ' With M=1, Q=0, A=1, B=1, C=0 and D=4, "A" (65) stays 65, becomes 4290, then
                ' about 65.50. CStr formats with the current culture, which Decrypt's CDbl must
                ' match.
                Encrypted = Encrypted & CStr(Root(Parabola(StrightLine(AscW(Text(I)))))) & "|"
            Next
            Encrypt = Encrypted
        End If

    End Function

    Private Function Power(ByVal R As Double) As Double
        Power = (2.0# * R) ^ 2 / D
    End Function

    Private Function Parabola2(ByVal Z As Double) As Double
        ' This takes the positive root, which gives back Y only when Y is at least -B/(2A).
        Parabola2 = (-B + Math.Sqrt((B ^ 2.0#) - (4.0# * A * (C - Z)))) / (2.0# * A)
    End Function

    Private Function StrightLine2(ByVal Y As Double) As Double
        StrightLine2 = (Y - Q) / M
    End Function


    Public Function Decrypt(ByVal Text As String) As String
        Dim Arr() As String
        Decrypted = ""
        Arr = Split(Text, "|")
        If M = 0.0# Or Q < 0.0# Or D = 0.0# Or (A = 0.0# Or B = 0.0#) Then
            MsgBox(Languages.FilesAndFoldersAccess.Crypt.Messages.NotCryptable(Variables.Lang))
            Decrypt = Text
        Else
            ' The trailing "|" leaves an empty final element, so that element is skipped. Empty
            ' input gives no iterations.
            For i = 0 To Arr.GetUpperBound(0) - 1
                ' ChrW rounds the Double, which absorbs floating-point error from the square root.
                Decrypted = Decrypted & ChrW(StrightLine2(Parabola2(Power(CDbl(Arr(i))))))
            Next
            Decrypt = Decrypted
        End If

    End Function

End Class

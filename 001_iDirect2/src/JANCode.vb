''' <summary>
''' JAN (EAN-13) code: the first 12 digits of the given code and their check digit.
''' </summary>
Public Class JANCode
    Private _Code As String

    Public Sub New(ByVal code As String)
        _Code = Left(code, 12)
    End Sub

    ''' <summary>
    ''' The 13 digits to print: "490123456789" gives "4901234567894". Digits at odd places from
    ''' the left weigh 1 and at even places 3; the check digit brings the sum to a multiple of 10.
    ''' </summary>
    Public ReadOnly Property DisplayString() As String
        Get
            Dim sum As Integer = 0
            For i As Integer = 0 To _Code.Length - 1
                sum += Val(_Code.Chars(i)) * IIf(i Mod 2 = 0, 1, 3)
            Next
            Return _Code & ((10 - sum Mod 10) Mod 10).ToString
        End Get
    End Property
End Class

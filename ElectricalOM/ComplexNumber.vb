''' <summary>
''' Mutable complex number with real part x and imaginary part y, exposed through Real and
''' Imaginary. Each operator returns a new instance and leaves its operands unchanged.
''' Multiplication follows (a+bi)(c+di) = (ac−bd) + (ad+bc)i, so (1+2i)(3+4i) gives −5 + 10i. Normal
''' is the modulus √(x²+y²), so 3+4i gives 5. ToString prints a negative imaginary part after a
''' minus sign, as in 2 - 3i. Adding an Integer changes only the real part. A Nothing operand throws
''' NullReferenceException.
''' </summary>
Public Class ComplexNumber

    Private x As Double = 0
    Private y As Double = 0

    Public Sub New(real As Double, imaginary As Double)
        x = real
        y = imaginary
    End Sub

    Public Overrides Function ToString() As String
        If y >= 0 Then
            Return x & " + " & y & "i"
        Else
            Return x & " - " & -1 * y & "i"
        End If
    End Function

    Public Property Real As Double
        Get
            Return x
        End Get
        Set(value As Double)
            x = value
        End Set
    End Property

    Public Property Imaginary As Double
        Get
            Return y
        End Get
        Set(value As Double)
            y = value
        End Set
    End Property

    Public ReadOnly Property Normal As Double
        Get
            Return Math.Sqrt(x * x + y * y)
        End Get
    End Property

    Public Shared Operator *(cn1 As ComplexNumber, cn2 As ComplexNumber) As ComplexNumber
        Return New ComplexNumber(cn1.Real * cn2.Real - cn1.Imaginary * cn2.Imaginary, cn1.Real * cn2.Imaginary + cn2.Real * cn1.Imaginary)
    End Operator

    Public Shared Operator -(cn1 As ComplexNumber, cn2 As ComplexNumber) As ComplexNumber
        Return New ComplexNumber(cn1.Real - cn2.Real, cn1.Imaginary - cn2.Imaginary)
    End Operator

    Public Shared Operator +(cn1 As ComplexNumber, cn2 As ComplexNumber) As ComplexNumber
        Return New ComplexNumber(cn1.Real + cn2.Real, cn1.Imaginary + cn2.Imaginary)
    End Operator

    Public Shared Operator +(cn1 As ComplexNumber, n2 As Integer) As ComplexNumber
        Return New ComplexNumber(cn1.Real + n2, cn1.Imaginary)
    End Operator

End Class

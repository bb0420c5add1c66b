''' <summary>
''' A complex number in rectangular form (Real + i·Imag) as a reference type, with the shared
''' arithmetic and the complex functions the transverse-Mercator series and the Fourier code call.
''' </summary>
Public Class CartesianClass
    Public Property Real As Double
    Public Property Imag As Double

    Public Sub New(ByVal re As Double, ByVal im As Double)
        Real = re
        Imag = im
    End Sub

    Private Function ToComplex() As System.Numerics.Complex
        Return New System.Numerics.Complex(Real, Imag)
    End Function

    Private Shared Function FromComplex(ByVal c As System.Numerics.Complex) As CartesianClass
        Return New CartesianClass(c.Real, c.Imaginary)
    End Function

    ''' <summary>
    ''' Every shared operation returns a new instance and leaves its arguments unchanged.
    ''' </summary>
    Public Shared Function Add(ByVal a As CartesianClass, ByVal b As CartesianClass) As CartesianClass
        Return New CartesianClass(a.Real + b.Real, a.Imag + b.Imag)
    End Function

    Public Shared Function Subt(ByVal a As CartesianClass, ByVal b As CartesianClass) As CartesianClass
        Return New CartesianClass(a.Real - b.Real, a.Imag - b.Imag)
    End Function

    Public Shared Function Mult(ByVal a As CartesianClass, ByVal b As CartesianClass) As CartesianClass
        ' (a + bi)(c + di) = (ac − bd) + (ad + bc)i, so (1 + 2i)(3 + 4i) = −5 + 10i.
        Return New CartesianClass(a.Real * b.Real - a.Imag * b.Imag, a.Real * b.Imag + a.Imag * b.Real)
    End Function

    ''' <summary>Multiplies a complex number by a real factor.</summary>
    Public Shared Function RMult(ByVal r As Double, ByVal a As CartesianClass) As CartesianClass
        Return New CartesianClass(r * a.Real, r * a.Imag)
    End Function

    ''' <summary>Raises a complex number to a real power (principal value; 0^0 = 1).</summary>
    Public Shared Function Pow(ByVal a As CartesianClass, ByVal exponent As Double) As CartesianClass
        ' The exponent is tested first, so 0^0 gives 1. A zero base with any other exponent,
        ' negative ones included, then returns 0.
        If exponent = 0.0 Then Return New CartesianClass(1.0, 0.0)
        If a.Real = 0.0 AndAlso a.Imag = 0.0 Then Return New CartesianClass(0.0, 0.0)
        Return FromComplex(System.Numerics.Complex.Pow(a.ToComplex(), exponent))
    End Function

    Public Shared Function Sin(ByVal a As CartesianClass) As CartesianClass
        Return FromComplex(System.Numerics.Complex.Sin(a.ToComplex()))
    End Function

    Public Shared Function Tanh(ByVal a As CartesianClass) As CartesianClass
        Return FromComplex(System.Numerics.Complex.Tanh(a.ToComplex()))
    End Function

    Public Shared Function ArcSin(ByVal a As CartesianClass) As CartesianClass
        Return FromComplex(System.Numerics.Complex.Asin(a.ToComplex()))
    End Function

    ''' <summary>Inverse hyperbolic tangent: ½·ln((1 + z) / (1 − z)).</summary>
    Public Shared Function ArTanh(ByVal a As CartesianClass) As CartesianClass
        Dim z As System.Numerics.Complex = a.ToComplex()
        ' For the real value 0.5 this is 0.5·ln(1.5 / 0.5) = 0.5·ln 3 ≈ 0.549.
        Return FromComplex(0.5 * System.Numerics.Complex.Log((1.0 + z) / (1.0 - z)))
    End Function
    ''' <summary>
    ''' Inverse discrete Fourier transform without normalisation: t(k) = Re(Σ a(m)·e^(+i2πmk/n)) for
    ''' k = 0 … n−1. A power-of-two n runs as a radix-2 FFT, any other n as the plain sum.
    ''' </summary>
    Public Shared Sub FourierInvers(ByVal t() As Double, ByVal a() As CartesianClass, ByVal n As Integer)
        Dim re(n - 1) As Double, im(n - 1) As Double
        ' n And (n − 1) is zero only for powers of two: 8 And 7 = 0 takes the FFT, 6 And 5 = 4
        ' takes the plain sum, and n = 1 simply copies a(0).Real.
        If n > 0 AndAlso (n And (n - 1)) = 0 Then
            ' Re and Im are scratch buffers of length n, so the input array a is left unchanged
            ' and t needs at least n entries; with n = 0 both branches do nothing.
            Dim j As Integer = 0
            For i As Integer = 0 To n - 1
                ' The element is stored at the bit-reversed position of i before j advances; for n
                ' = 8 this puts i = 1 at 4, i = 2 at 2 and i = 3 at 6.
                re(j) = a(i).Real : im(j) = a(i).Imag
                Dim bit As Integer = n >> 1
                ' Adds one to j in reversed bit order: set top bits are cleared until the first
                ' clear bit, which is then set.
                Do While bit > 0 AndAlso (j And bit) <> 0
                    j = j Xor bit : bit >>= 1
                Loop
                j = j Or bit
            Next
            ' Each stage doubles len from 2 up to n and merges the two halves of every block of
            ' that length.
            Dim len As Integer = 2
            Do While len <= n
                ' The positive angle gives twiddles e^(+i2πk/len), which makes this the inverse
                ' direction.
                Dim ang As Double = 2 * Math.PI / len
                For start As Integer = 0 To n - 1 Step len
                    For k As Integer = 0 To len \ 2 - 1
                        Dim wr As Double = Math.Cos(ang * k), wi As Double = Math.Sin(ang * k)
                        Dim p1 As Integer = start + k, p2 As Integer = start + k + len \ 2
                        Dim xr As Double = re(p2) * wr - im(p2) * wi, xi As Double = re(p2) * wi + im(p2) * wr
                        ' P2 has to be written first because it needs the old value at p1, which
                        ' the next line overwrites.
                        re(p2) = re(p1) - xr : im(p2) = im(p1) - xi
                        re(p1) += xr : im(p1) += xi
                    Next
                Next
                len <<= 1
            Loop
            ' Only real parts are returned, and nothing is divided by n.
            For k As Integer = 0 To n - 1
                t(k) = re(k)
            Next
        Else
            For k As Integer = 0 To n - 1
                Dim sum As Double = 0
                For m As Integer = 0 To n - 1
                    ' CLng keeps m·k from overflowing Integer once n passes 46341. Mod n keeps the
                    ' angle within [0, 2π).
                    Dim phi As Double = 2 * Math.PI * ((CLng(m) * k) Mod n) / n
                    ' Re(a·e^(iφ)) = Re(a)·cos φ − Im(a)·sin φ.
                    sum += a(m).Real * Math.Cos(phi) - a(m).Imag * Math.Sin(phi)
                Next
                t(k) = sum
            Next
        End If
    End Sub
End Class

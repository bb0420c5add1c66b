' Stores a fixed-length array of Complex.Cartesian values and exposes each element as real and
' imaginary parts, as a System.Numerics.Complex or in polar form. Every accessor reads or writes
' the same _data array, converting through System.Numerics.Complex for magnitude and phase. The
' constructor sets the length, and the Data setter accepts only arrays of that length.
Imports System.Numerics
Public Class VectorOfComplex
    Implements IVectorOfComplex

    Protected _data() As Complex.Cartesian

    ''' <summary>
    ''' Copies the input into a new array, so later changes to indata do not reach the vector.
    ''' indata.Length is read first, so Nothing raises a NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal indata() As Complex.Cartesian)
        ReDim _data(0 To indata.Length - 1)
        Array.Copy(indata, _data, indata.Length)
    End Sub

    Public ReadOnly Property Count As Integer Implements IVectorOfComplex_readonly.Count
        Get
            Return _data.Length
        End Get
    End Property
    ''' <summary>
    ''' The getter hands out the stored array itself, and the setter keeps the given array by
    ''' reference without copying. Outside changes to either array therefore show up in the vector.
    ''' </summary>
    Public Property Data As Complex.Cartesian() Implements IVectorOfComplex.Data
        Get
            Return _data
        End Get
        Set(value As Complex.Cartesian())
            If Count = value.Length Then
                _data = value
            Else
                Throw Foundation.Basics.ExceptionThrower.ForcedException("wrong number of lines")
            End If
        End Set
    End Property
    Public Property Imaginary(index As Integer) As Double Implements IVectorOfComplex.Imaginary, IVectorOfComplex_readonly.Imaginary
        Get
            Return _data(index).imag
        End Get
        Set(value As Double)
            _data(index).imag = value
        End Set
    End Property
    Public Property Real(index As Integer) As Double Implements IVectorOfComplex.Real, IVectorOfComplex_readonly.Real
        Get
            Return _data(index).real
        End Get
        Set(value As Double)
            _data(index).real = value
        End Set
    End Property
    Public Property Complex(i As Integer) As System.Numerics.Complex
        Get
            Return New System.Numerics.Complex(_data(i).real, _data(i).imag)
        End Get
        Set(value As System.Numerics.Complex)
            _data(i).real = value.Real
            _data(i).imag = value.Imaginary
        End Set
    End Property
    ''' <summary>
    ''' The setter copies the real and imaginary fields into the stored element instead of replacing
    ''' the element.
    ''' </summary>
    Public Property Cartesian(index As Integer) As Complex.Cartesian Implements IVectorOfComplex.Cartesian, IVectorOfComplex_readonly.Cartesian
        Get
            Return _data(index)
        End Get
        Set(value As Complex.Cartesian)
            _data(index).real = value.real
            _data(index).imag = value.imag
        End Set
    End Property

    ''' <summary>
    ''' Phase comes from System.Numerics.Complex.Phase in radians within −π..π. The setter converts
    ''' back; e.g. value 2 with phase π/2 gives real ≈ 0 and imaginary 2.
    ''' </summary>
    Public Property Polar(index As Integer) As Complex.Polar Implements IVectorOfComplex.Polar, IVectorOfComplex_readonly.Polar
        Get
            Dim c As New System.Numerics.Complex(_data(index).real, _data(index).imag)
            Return New Complex.Polar With {.value = c.Magnitude, .phase = c.Phase}
        End Get
        Set(value As Complex.Polar)
            Dim c As System.Numerics.Complex = System.Numerics.Complex.FromPolarCoordinates(value.value, value.phase)
            _data(index).real = c.Real
            _data(index).imag = c.Imaginary
        End Set
    End Property

    Public Sub SetVal(index As Integer, in_r As Double, in_i As Double) Implements IVectorOfComplex.SetVal
        _data(index).real = in_r
        _data(index).imag = in_i
    End Sub

    Private ReadOnly Property IVectorOfComplex_readonly_Magnitude(index As Integer) As Double Implements IVectorOfComplex_readonly.Magnitude
        Get
            Return Me.Complex(index).Magnitude
        End Get
    End Property
    Private ReadOnly Property IVectorOfComplex_readonly_Phase(index As Integer) As Double Implements IVectorOfComplex_readonly.Phase
        Get
            Return Me.Complex(index).Phase
        End Get
    End Property
End Class

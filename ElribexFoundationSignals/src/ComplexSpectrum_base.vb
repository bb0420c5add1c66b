' Stores a complex spectrum as one System.Numerics.Complex array whose element k holds spectrum
' index min_i + k. Each line can be read or written as a complex number, as real and imaginary
' parts, as Cartesian or Polar pairs, or read as magnitude and phase. Every indexed member first
' maps the spectrum index through Spectrum.Internal_Index, which throws outside
' GetLowerBound..GetUpperBound. The array's length equals the line count or the array is Nothing.
' The copy constructor and DeepCopyInPlace allocate fresh arrays rather than sharing the source's.
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Numerics.VB.Complex
Imports Elribex.Foundation.Basics

Public MustInherit Class ComplexSpectrum_base
    Inherits Spectrum
    Implements IComplexSpectrum
    Implements IDeepCloneAndDeepCopy(Of ComplexSpectrum_base)

    ''' <summary>
    ''' Backing array for Data; element k belongs to spectrum index min_i + k. It may be Nothing,
    ''' and then the indexed members throw when they touch it.
    ''' </summary>
    Protected _data As System.Numerics.Complex()

    Protected Sub New(spectrum As ComplexSpectrum_base)
        MyBase.New(spectrum)
        ' A source with Nothing or empty data yields Data = Nothing here, so an empty array does
        ' not survive copying; a Nothing spectrum already makes the Spectrum constructor throw
        ' ArgumentNullException.
        If spectrum IsNot Nothing Then
            If spectrum.Data IsNot Nothing Then
                If spectrum.Data.Length > 0 Then
                    ' ReDim assigns through the Data setter, whose length check passes because
                    ' MyBase.New copied n_lines from the source.
                    ReDim Me.Data(spectrum.Data.Length - 1)
                    Array.Copy(spectrum.Data, Me.Data, spectrum.Data.Length)
                    Return
                End If
            End If
        End If
        Me.Data = Nothing
    End Sub

    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer)
        MyBase.New(in_min_index, iNumberOfLines)
        ' Allocates n_lines zero-valued lines; zero lines give an empty array, which the setter
        ' accepts.
        ReDim Data(n_lines - 1)
    End Sub
    ''' <summary>
    ''' The setter keeps the given array by reference, without copying. Nothing is accepted; any other
    ''' array's length must equal the line count, otherwise it throws.
    ''' </summary>
    Public Property Data() As System.Numerics.Complex()
        Get
            ' Returns the stored array itself, so writes into it change this spectrum directly.
            Data = _data
        End Get
        Set(value As System.Numerics.Complex())
            If value Is Nothing OrElse value.Count = Number_of_Lines Then
                _data = value
            Else
                Throw ExceptionThrower.ForcedException("wrong number of lines")
            End If
        End Set
    End Property
    Private Property Data1 As Cartesian() Implements IVectorOfComplex.Data
        Get
            Throw New NotImplementedException()
        End Get
        Set(value As Cartesian())
            Throw New NotImplementedException()
        End Set
    End Property

    Public Property Complex(index As Integer) As System.Numerics.Complex
        Get
            ' Internal_Index throws for indices outside the spectrum range before the array is
            ' touched; for example, with min_i = -3, index -3 maps to element 0.
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                Complex = _data(i)
            Else
                Complex = New System.Numerics.Complex
            End If
        End Get
        Set(value As System.Numerics.Complex)
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                _data(i) = value
            End If

        End Set
    End Property

    Public Property Real(index As Integer) As Double Implements IVectorOfComplex.Real, IVectorOfComplex_readonly.Real
        Get
            Dim i = Internal_Index(index)
            Real = _data(i).Real
        End Get
        Set(value As Double)
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                ' Complex values are immutable, so one part is changed by building a new value
                ' from the new part and the kept one.
                _data(i) = New System.Numerics.Complex(value, _data(i).Imaginary)
            End If
        End Set
    End Property
    Public Property Imaginary(index As Integer) As Double Implements IVectorOfComplex.Imaginary, IVectorOfComplex_readonly.Imaginary
        Get
            Dim i = Internal_Index(index)
            Imaginary = _data(i).Imaginary
        End Get
        Set(value As Double)
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                _data(i) = New System.Numerics.Complex(_data(i).Real, value)
            End If
        End Set
    End Property
    Public Property Cartesian(index As Integer) As Cartesian Implements IVectorOfComplex.Cartesian, IVectorOfComplex_readonly.Cartesian
        Get
            Dim i = Internal_Index(index)
            Dim erg As Cartesian
            erg.real = _data(i).Real
            erg.imag = _data(i).Imaginary
            Return erg
        End Get
        Set(value As Cartesian)
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                _data(i) = New System.Numerics.Complex(value.real, value.imag)
            End If
        End Set
    End Property
    Public Property Polar(index As Integer) As Polar Implements IVectorOfComplex.Polar, IVectorOfComplex_readonly.Polar
        Get
            Dim i = Internal_Index(index)
            Dim erg As Polar
            ' Phase comes from Complex.Phase, which lies between -π and π, and the magnitude is
            ' never negative.
            erg.value = _data(i).Magnitude
            erg.phase = _data(i).Phase
            Return erg
        End Get
        Set(value As Polar)
            Dim i = Internal_Index(index)
            If i >= 0 AndAlso i < Data.Length Then
                ' FromPolarCoordinates accepts any phase, so a phase set here may read back
                ' wrapped into -π to π.
                _data(i) = System.Numerics.Complex.FromPolarCoordinates(value.value, value.phase)
            End If
        End Set
    End Property

    Public Sub SetVal(index As Integer, in_r As Double, in_i As Double) Implements IVectorOfComplex.SetVal
        Dim i = Internal_Index(index)
        If i >= 0 AndAlso i < Data.Length Then
            _data(i) = New System.Numerics.Complex(in_r, in_i)
        End If
    End Sub

#Region "SignalsFoundationSignalInterface"

    Public ReadOnly Property Magnitude(index As Integer) As Double Implements IVectorOfComplex_readonly.Magnitude
        Get
            Dim i = Internal_Index(index)
            Return _data(i).Magnitude
        End Get
    End Property
    Public ReadOnly Property Phase(index As Integer) As Double Implements IVectorOfComplex_readonly.Phase
        Get
            Dim i = Internal_Index(index)
            Return _data(i).Phase
        End Get
    End Property

    Public ReadOnly Property Abscissa(index As Integer) As Double Implements IDiscreteFunctionOfComplex2D_readonly.Abscissa
        Get
            ' The subclass supplies Frequency; for example, ComplexFourierSpectrum_base returns
            ' index · delta_f.
            Abscissa = Frequency(index)
        End Get
    End Property
    Public ReadOnly Property Ordinate(index As Integer) As Cartesian Implements IDiscreteFunctionOfComplex2D_readonly.Ordinate
        Get
            Return Cartesian(index)
        End Get
    End Property

#End Region

#Region " DeepCloneAndDeepCopy "

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeepCopy() As ComplexSpectrum_base Implements IDeepCloneAndDeepCopy(Of ComplexSpectrum_base).DeepCopy
        ' Needs a public constructor on the runtime type that takes this instance; that
        ' constructor does the element-wise copy.
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), ComplexSpectrum_base)
    End Function

    ''' <summary>
    ''' kopiert ein Objekt einschließlich aller abgeleiteten Klassen in das Zielobjekt ohne dabei ein neues Objekt zu erzeugen.
    ''' Das beinhaltet, daß das Zielobjekt bereits die Felder besitzen muss, sofern diese nicht durch den Konstruktor bereits angelegt wurden.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <exception cref=""></exception>
    ''' <remarks></remarks>
    Public Overloads Sub DeepCopyInPlace(ByVal target As ComplexSpectrum_base) Implements IDeepCloneAndDeepCopy(Of ComplexSpectrum_base).DeepCopyInPlace
        ' Spectrum.DeepCopyInPlace throws first when target is Nothing or when its line count or
        ' start index differs, so the array copied below fits the target's length check.
        MyBase.DeepCopyInPlace(target)
        If target IsNot Nothing Then
            If Me.Data IsNot Nothing Then
                If Me.Data.Length > 0 Then
                    ' A fresh array is assigned, so the target does not share storage with this
                    ' spectrum; an empty source array leaves the target's data as it was.
                    ReDim target.Data(Me.Data.Length - 1)
                    System.Array.Copy(Me.Data, target.Data, Me.Data.Length)
                Else
                    'Me.Data.length ist nicht größer als Null
                End If
            Else
                'Me.Data ist Nothing 
                target.Data = Nothing
            End If
        Else
            'target ist Nothing, kann nicht kopiert werden
        End If
    End Sub

#End Region

End Class

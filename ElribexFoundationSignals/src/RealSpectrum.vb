Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' Real-valued spectrum with one Double per line in data. Position = index - min_i.
''' </summary>
Public MustInherit Class RealSpectrum
    Inherits Spectrum
    Implements IRealSpectrum
    Implements IDeepCloneAndDeepCopy(Of RealSpectrum)

    Public data As Double()

#Region " Konstruktoren "

    ''' <summary>
    ''' Copies into a new array, so nothing is shared. A source whose data is Nothing or empty
    ''' leaves this copy's data as Nothing.
    ''' </summary>
    Protected Sub New(spectrum As RealSpectrum)
        MyBase.New(spectrum)
        If spectrum IsNot Nothing Then
            If spectrum.data IsNot Nothing Then
                If spectrum.data.Length > 0 Then
                    ReDim Me.data(spectrum.data.Length - 1)
                    Array.Copy(spectrum.data, Me.data, spectrum.data.Length)
                Else
                    'spectrum.data.length ist nicht größer als Null
                End If
            Else
                'spectrum.data ist Nothing 
            End If
        Else
            'spectrum ist Nothing, kann nicht kopiert werden
        End If
    End Sub

    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer)
        MyBase.New(in_min_index, iNumberOfLines)
        ' New spectra start with every line at zero.
        ReDim data(n_lines - 1)
    End Sub

#End Region

    ''' <summary>
    ''' Default property, so spec(i) addresses line i by spectrum index. An index out of range
    ''' throws.
    ''' </summary>
    Default Public Property Val(index As Integer) As Double
        Get
            Val = data(Internal_Index(index))
        End Get
        Set(value As Double)
            data(Internal_Index(index)) = value
        End Set
    End Property
    Private ReadOnly Property Val1(index As Integer) As Double Implements IVectorOfDoubles_readonly.Val
        Get
            Throw New NotImplementedException()
        End Get
    End Property

    ''' <summary>
    ''' The setter keeps the array by reference, without copying. Its length must equal the line
    ''' count, otherwise it throws.
    ''' </summary>
    Public Property Data1() As Double() Implements IVectorOfDoubles.Data
        Get
            Data1 = data
        End Get
        Set(value As Double())
            If n_lines = value.Length Then
                data = value
            Else
                Throw ExceptionThrower.ForcedException("wrong number of lines")
            End If
        End Set
    End Property

#Region "FourierSpectrumInterface"

    Public ReadOnly Property Abscissa(index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D_readonly.Abscissa
        Get
            ' The abscissa comes from the derived Frequency override; for band spectra that is the
            ' band middle.
            Abscissa = Frequency(index)
        End Get
    End Property
    Public ReadOnly Property Ordinate(index As Integer) As Double Implements IDiscreteFunctionOfDoubles2D_readonly.Ordinate
        Get
            Ordinate = Val(index)
        End Get
    End Property


#End Region

#Region " DeepCloneAndDeepCopy "

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function DeepCopy() As RealSpectrum Implements IDeepCloneAndDeepCopy(Of RealSpectrum).DeepCopy
        ' Reflection copy of the runtime type, which needs that type's public one-instance
        ' constructor.
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), RealSpectrum)
    End Function

    ''' <summary>
    ''' kopiert ein Objekt einschließlich aller abgeleiteten Klassen in das Zielobjekt ohne dabei ein neues Objekt zu erzeugen.
    ''' Das beinhaltet, daß das Zielobjekt bereits die Felder besitzen muss, sofern diese nicht durch den Konstruktor bereits angelegt wurden.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <exception cref=""></exception>
    ''' <remarks></remarks>
    Public Overloads Sub DeepCopyInPlace(ByVal target As RealSpectrum) Implements IDeepCloneAndDeepCopy(Of RealSpectrum).DeepCopyInPlace
        ' The base throws first on a null target or a shape mismatch. Values go into a new array
        ' on the target. Source data of Nothing clears the target's data, and an empty source
        ' leaves it as it is.
        MyBase.DeepCopyInPlace(target)
        If target IsNot Nothing Then
            If data IsNot Nothing Then
                If data.Length > 0 Then
                    ReDim target.data(data.Length - 1)
                    Array.Copy(data, target.data, data.Length)
                Else
                    'data.length ist nicht größer als Null
                End If
            Else
                'data ist Nothing 
                target.data = Nothing
            End If
        Else
            'target ist Nothing, kann nicht kopiert werden
        End If
    End Sub

#End Region

End Class

Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' Base for spectra whose indices run from min_i to min_i+n_lines-1. Derived classes map an index
''' to a frequency and keep the line values.
''' </summary>
Public MustInherit Class Spectrum
    Implements ISpectrum_readonly
    Implements IDeepCloneAndDeepCopy(Of Spectrum)
    Protected n_lines As Integer
    Protected min_i As Integer

    Public MustOverride Function Frequency(index As Integer) As Double Implements ISpectrum_readonly.Frequency
    Public MustOverride Function GetBand(Frequenz As Double) As Integer Implements ISpectrum_readonly.GetBand

#Region "Constructor"

    ''' <summary>
    ''' Copies only the index range; derived constructors copy the values. A null source throws
    ''' here, before any derived copy code runs.
    ''' </summary>
    Protected Sub New(spectrum As Spectrum)

        If spectrum IsNot Nothing Then
            n_lines = spectrum.n_lines
            min_i = spectrum.min_i
        Else
            Throw New ArgumentNullException
        End If

    End Sub

    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer)
        n_lines = iNumberOfLines
        min_i = in_min_index
    End Sub

#End Region


    ''' <summary>
    ''' Maps a spectrum index to an array position. Example: min_i 5 with 10 lines accepts 5 to 14,
    ''' and 5 maps to position 0. Any other index throws.
    ''' </summary>
    Protected Function Internal_Index(index As Integer) As Integer
        'Es ist ein wesentlicher Unterschied, ob man die Bereichsgrenzen des Spektrums einhält (Spectrum als Abstraktion)
        'oder ob man bei der internen Indizierung im Array einhält (Array als Und das spielt sich hier ab.

        If index >= min_i And index < (n_lines + min_i) Then
            Internal_Index = index - min_i
        Else
            Throw ExceptionThrower.ForcedException("ungültiger Index")
        End If

    End Function



#Region "Grundlegende Eigenschaften"
    'Eigentlich müßte die Ordnungszahl die Nummer sein, bei der die Samplingfunktion gerade nicht Null ist

    Public Overloads Function GetLowerBound() As Integer Implements ISpectrum_readonly.GetLowerBound
        Return min_i
    End Function

    Public Overloads Function GetUpperBound() As Integer Implements ISpectrum_readonly.GetUpperBound
        ' Inclusive bound. Example: min_i 0 with 10 lines gives 9.
        Return n_lines + min_i - 1
    End Function

    Public ReadOnly Property Count As Integer Implements ISpectrum_readonly.Count
        Get
            Return n_lines
        End Get
    End Property

    Public Function Number_of_Lines() As Integer Implements ISpectrum_readonly.Number_of_Lines
        Return n_lines
    End Function

    Public Overloads Function TypeOfAbscissa() As Type Implements ISpectrum_readonly.TypeOfAbscissa
        Return GetType(Frequency)
    End Function

    Public Overridable Overloads Function TypeOfOrdinate() As Type Implements ISpectrum_readonly.TypeOfOrdinate
        Return GetType(Number)
        'Unterklassen sollten dagegen überschreiben
    End Function

#End Region

#Region " DeepCloneAndDeepCopy "

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements ICloneable.Clone
        Return DeepCopy()
    End Function

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeepCopy() As Spectrum Implements IDeepCloneAndDeepCopy(Of Spectrum).DeepCopy
        ' Creates the copy by reflection on the runtime type, so every concrete subclass needs a
        ' public constructor taking one instance of itself.
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), Spectrum)
    End Function

    ''' <summary>
    ''' kopiert ein Objekt einschließlich aller abgeleiteten Klassen in das Zielobjekt ohne dabei ein neues Objekt zu erzeugen.
    ''' Das beinhaltet, daß das Zielobjekt bereits die Felder besitzen muss, sofern diese nicht durch den Konstruktor bereits angelegt wurden.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <exception cref=""></exception>
    ''' <remarks></remarks>
    Public Sub DeepCopyInPlace(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        DeepCopyInPlace(CType(target, Spectrum))
    End Sub

    Protected Sub DeepCopyInPlace(ByVal target As Spectrum) Implements IDeepCloneAndDeepCopy(Of Spectrum).DeepCopyInPlace
        ' The base has no values to copy and only checks the shape. A null target, a different
        ' line count or a different start index throws.
        If IsNothing(target) Then Throw ExceptionThrower.ForcedException("")
        If n_lines <> target.n_lines Then Throw ExceptionThrower.ForcedException("")
        If min_i <> target.min_i Then Throw ExceptionThrower.ForcedException("")
    End Sub
#End Region
End Class

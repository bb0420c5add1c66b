Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB

''' <summary>
''' Band spectrum with one real value per band. Derived classes define the band edges, and Frequency
''' returns the band middle.
''' </summary>
Public MustInherit Class LogarithmicSpectrum
    Inherits RealSpectrum
    Implements ILogarithmicSpectrum
    Implements IDeepCloneAndDeepCopy(Of LogarithmicSpectrum)

#Region "Konstruktor-Funktionen"


    Public Sub New(inspec As LogarithmicSpectrum)
        MyBase.New(inspec)
    End Sub

    Public Sub New(in_min_index As Integer, number_of_lines As Integer)
        MyBase.New(in_min_index, number_of_lines)
    End Sub

    'aus FourierSpektrum
    Public Sub New(in_min_index As Integer, iNumberOfLines As Integer, in_fourier As ComplexFourierSpectrum)
        MyBase.New(in_min_index, iNumberOfLines)
        Dim min_i = GetLowerBound()
        Dim max_i = GetUpperBound()
        For i = min_i To max_i
            Me(i) = 0
            ' The edge functions are overridable and run inside this constructor, before any
            ' derived constructor body. Overrides may only use state already set up at this point.
            Dim freq1 = LowerFrequencyEdge(i)
            Dim freq2 = UpperFrequencyEdge(i)
            ' Every band scans the whole Fourier spectrum, so the cost is bands times lines.
            For j = in_fourier.GetLowerBound To in_fourier.GetUpperBound
                Dim FourierFrequency = in_fourier.Frequency(j)
                If FourierFrequency >= freq1 And FourierFrequency < freq2 Then
                    'positiver und negativer Anteil
                    Dim value As Double = in_fourier.Real(j) ^ 2 + in_fourier.Imaginary(j) ^ 2
                    'zum Teil nur positive Anteile, bei K und 0 und nur positive noch die doppelte Wertung
                    If j > 0 And j < in_fourier.GetUpperBound Then value *= 2
                    Me(i) += value
                End If
            Next
        Next

    End Sub

#End Region

    Public Overrides Function Frequency(index As Integer) As Double
        Return MiddleFrequency(index)
    End Function

    Public MustOverride ReadOnly Property FrequencyStepType As ILogarithmicSpectrum.FrequencyStepTypes Implements ILogarithmicSpectrum.FrequencyStepType
    Public MustOverride Function LowerFrequencyEdge(index As Integer) As Double Implements ILogarithmicSpectrum.LowerFrequencyEdge, IDiscreteFunctionOfDefinedBands_readonly.BandLowerEdge
    Public MustOverride Function MiddleFrequency(index As Integer) As Double Implements ILogarithmicSpectrum.MiddleFrequency
    Public MustOverride Function UpperFrequencyEdge(index As Integer) As Double Implements ILogarithmicSpectrum.UpperFrequencyEdge, IDiscreteFunctionOfDefinedBands_readonly.BandUpperEdge

    Protected Function CalcualateTotalFromLevels() As Double
        Return Levels.SumOfLevels(data)
    End Function

#Region " DeepCloneAndDeepCopy "

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shadows Function DeepCopy() As LogarithmicSpectrum Implements IDeepCloneAndDeepCopy(Of LogarithmicSpectrum).DeepCopy
        ' Reflection copy of the runtime type, which needs that type's public one-instance
        ' constructor.
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), LogarithmicSpectrum)
    End Function

    ''' <summary>
    ''' kopiert ein Objekt einschließlich aller abgeleiteten Klassen in das Zielobjekt ohne dabei ein neues Objekt zu erzeugen.
    ''' Das beinhaltet, daß das Zielobjekt bereits die Felder besitzen muss, sofern diese nicht durch den Konstruktor bereits angelegt wurden.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <exception cref=""></exception>
    ''' <remarks></remarks>
    Public Overloads Sub DeepCopyInPlace(target As LogarithmicSpectrum) Implements IDeepCloneAndDeepCopy(Of LogarithmicSpectrum).DeepCopyInPlace
        MyBase.DeepCopyInPlace(target)
    End Sub

#End Region

End Class

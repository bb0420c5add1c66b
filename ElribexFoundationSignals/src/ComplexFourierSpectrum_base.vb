' Adds an evenly spaced frequency axis to the complex line storage of ComplexSpectrum_base: line i
' lies at i times delta_f, starting at zero. The line count and delta_f together fix the
' time-domain view, since NumberOfSamples, SamplingRate and the sample duration are derived from
' them rather than stored. Norm scales the stored values in place and TimeShift rewrites every
' line's phase, so both change the same array that Data hands out.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB
Imports Elribex.Foundation.Numerics.VB.Complex
Imports Elribex.Foundation.Numerics.CSharp

Public MustInherit Class ComplexFourierSpectrum_base
    Inherits ComplexSpectrum_base
    Implements IComplexFourierSpectrum_readonly, IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum_base)

    ''' <summary>
    ''' Line spacing in Hz; copied by the copy constructor and by DeepCopyInPlace, and used by every
    ''' frequency and rate computation here.
    ''' </summary>
    Protected delta_f As Double

    Public Sub New(spectrum As ComplexFourierSpectrum_base)
        MyBase.New(spectrum)
        delta_f = spectrum.delta_f
    End Sub


    Public Sub New(iNumberOfLines As Integer, iDeltaF As Double)
        ' Fourier spectra start at index 0, which keeps Frequency(index) = index · delta_f
        ' consistent with FrequencyStart.
        MyBase.New(0, iNumberOfLines)
        delta_f = iDeltaF
    End Sub

    Public Overrides Function Frequency(index As Integer) As Double
        Return delta_f * index
    End Function

    Public Overrides Function GetBand(Frequenz As Double) As Integer
        ' Rounds to the nearest line: with delta_f = 1000, 1499 Hz gives 1 and 1500 Hz gives 2.
        ' The result is not checked against the line range.
        Return CInt(Math.Floor((Frequenz / delta_f) + 0.5))
    End Function

    Public ReadOnly Property FrequencyDelta() As Double Implements IComplexFourierSpectrum_readonly.FrequencyDelta
        Get
            Return delta_f
        End Get
    End Property

    Public ReadOnly Property FrequencyStart() As Double Implements IComplexFourierSpectrum_readonly.FrequencyStart
        Get
            Return 0
        End Get
    End Property

#Region "Renormierung der Summe aller Linien auf Eins"

    Public Property Norm() As Double Implements IComplexFourierSpectrum_readonly.Norm
        Get
            Return ComplexVectorFunctions.SpekL2Norm(_data, True)
        End Get
        Set(c As Double)
            ' Scales every line by c divided by the current norm; for example, a current norm of 4
            ' and c = 2 multiply all values by 0.5. A zero norm cannot be rescaled and throws.
            Dim c_oben = ComplexVectorFunctions.SpekL2Norm(_data, True)
            If c_oben > 0 Then
                Dim c_unten = c / c_oben
                If c_unten <> 1 Then
                    ComplexVectorFunctions.MultInPlace(_data, c_unten)
                End If

            Else
                Throw ExceptionThrower.ForcedException("Leeres Spektrum kann nicht renormiert werden")
            End If
        End Set
    End Property
#End Region


    Public ReadOnly Property SamplingRate As Integer
        Get
            ' Rounded to Integer: 5 lines at 1000 Hz give 8 · 1000 = 8000.
            Return CInt((NumberOfSamples * delta_f))
        End Get
    End Property

    Public ReadOnly Property NumberOfSamples As Integer
        Get
            ' Inverts the N \ 2 + 1 line count for even N: 5 lines give 8 samples, while a
            ' spectrum built from 9 samples also reports 8.
            Return 2 * (Count - 1)
        End Get
    End Property
    Public ReadOnly Property SignalTimeLength() As Double
        Get
            ' Equals 1 / delta_f whenever NumberOfSamples is nonzero; for example, 1000 Hz spacing
            ' gives 0.001 s.
            Return NumberOfSamples / (NumberOfSamples * delta_f)
        End Get
    End Property

    Public ReadOnly Property Length_of_time_of_one_Sample() As Double
        Get
            Dim rate As Double = NumberOfSamples * delta_f
            ' A single line or zero spacing gives a zero rate, which is reported as NaN rather
            ' than infinity.
            If rate <> 0 Then
                Return 1 / rate
            Else
                Return [Double].NaN
            End If
        End Get
    End Property

    Public Sub TimeShift(shift As Double)
        If shift <> 0.0 Then
            Dim f0 = FrequencyStart
            Dim df = FrequencyDelta
            ' Each line's phase is raised by 2π · shift · f while its magnitude is kept; for
            ' example, a shift of 0.001 s adds π/2 at 250 Hz. A zero shift skips the loop, so
            ' values are not altered by the polar round trip.
            Dim phasePerHertz = 2 * Math.PI * shift
            For i = 0 To Number_of_Lines - 1
                Dim f = f0 + i * df
                Dim polarValue As Polar
                polarValue.value = Magnitude(i)
                polarValue.phase = Phase(i) + phasePerHertz * f
                Polar(i) = polarValue
            Next
        End If
    End Sub

#Region " DeepCloneAndDeepCopy "

    ''' <summary>
    ''' erzeugt eine Kopie des Objekts einschließlich aller abgeleiteter Klassen
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overloads Function DeepCopy() As ComplexFourierSpectrum_base Implements IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum_base).DeepCopy
        Return CType(Activator.CreateInstance(Me.GetType, New Object() {Me}), ComplexFourierSpectrum_base)
    End Function

    ''' <summary>
    ''' kopiert ein Objekt einschließlich aller abgeleiteten Klassen in das Zielobjekt ohne dabei ein neues Objekt zu erzeugen.
    ''' Das beinhaltet, daß das Zielobjekt bereits die Felder besitzen muss, sofern diese nicht durch den Konstruktor bereits angelegt wurden.
    ''' </summary>
    ''' <param name="target"></param>
    ''' <exception cref=""></exception>
    ''' <remarks></remarks>
    Public Overloads Sub DeepCopyInPlace(ByVal target As ComplexFourierSpectrum_base) Implements IDeepCloneAndDeepCopy(Of ComplexFourierSpectrum_base).DeepCopyInPlace
        MyBase.DeepCopyInPlace(target)
        ' MyBase has already checked size and start index and copied the lines; delta_f is copied
        ' last so the target's frequency axis matches.
        target.delta_f = Me.delta_f
    End Sub

#End Region


End Class

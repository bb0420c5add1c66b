
''' <summary>
''' Die Schnittstelle für logarithmische Spektren
''' ------------------------------------------
''' Stellt Porperties und Methoden für logarithmisch angeordnete Spektren bereit.
''' </summary>
''' <remarks></remarks>
Public Interface ILogarithmicSpectrum
    Inherits IRealSpectrum
    Inherits IDiscreteFunctionOfDefinedBands_readonly

    ''' <summary>
    ''' Band spacing reported by FrequencyStepType, either whole octaves or thirds of an octave.
    ''' The edges of each band are still read per index through LowerFrequencyEdge and
    ''' UpperFrequencyEdge, or through BandLowerEdge and BandUpperEdge.
    ''' </summary>
    Enum FrequencyStepTypes
        Octave
        Thirdoctave
    End Enum

    ''' <summary>
    ''' Gibt die Mittenfrequenz des Frequenzband an
    ''' </summary>
    ''' <param name="index">Index des Frequenzband</param>
    ''' <returns>Mittenfrequenz des Frequenzband</returns>
    ''' <remarks></remarks>
    Function MiddleFrequency(ByVal index As Integer) As Double

    ''' <summary>
    ''' Gibt die untere Eckfrequenz des Frequenzband an
    ''' </summary>
    ''' <param name="index">Index des Frequenzband</param>
    ''' <returns>Untere Eckfrequenz des Frequenzband</returns>
    ''' <remarks></remarks>
    Function LowerFrequencyEdge(ByVal index As Integer) As Double

    ''' <summary>
    ''' Gibt die obere Eckfrequenz des Frequenzband an
    ''' </summary>
    ''' <param name="index">Index des Frequenzband</param>
    ''' <returns>Obere Eckfrequenz des Frequenzband</returns>
    ''' <remarks></remarks>
    Function UpperFrequencyEdge(ByVal index As Integer) As Double

    ''' <summary>
    ''' Schrittweite des Frequenzbands
    ''' </summary>
    ''' <returns>Istweite der Bandfrequenzabstände</returns>
    ''' <remarks></remarks>
    ReadOnly Property FrequencyStepType() As FrequencyStepTypes

End Interface

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' A named Value but with fixed Types
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface INamedValueOfDouble_readonly
        Inherits IPhysicalQuantityOfDoubleBase_readonly, INamedValue_readonly

        Shadows Function ToString(ByVal format As String) As String

    End Interface

    ''' <summary>
    ''' A named Value, for use totally in base, reference classes
    ''' </summary>
    ''' <remarks></remarks>
    Public Interface INamedValue_readonly
        Inherits IPhysicalQuantityBase_readonly, INamed_readonly

        Shadows Function ToString() As String

    End Interface

End Namespace

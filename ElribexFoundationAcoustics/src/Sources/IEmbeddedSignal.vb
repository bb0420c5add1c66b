' Describes a directivity placed in space. It inherits the directivity contract and adds elevation
' and horizontal orientation, AngleToAxis for a given angle, and the time-dependent source signal
' it wraps. The writable form adds setters.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Namespace Sources
Public Interface ISignal_Embedded_readonly
    Inherits IDirectivity_readonly

    ReadOnly Property Elevationswinkel As IPhysicalQuantityOfDouble_Orientation_readonly
    ReadOnly Property HorizontalOrientation As IPhysicalQuantityOfDouble_Orientation_readonly
    Function AngleToAxis(ByVal winkel As Double) As Double

    ReadOnly Property BaseSignal As ISourceSignal_timedependent_readonly


End Interface

Public Interface ISignal_Embedded
    Inherits ISignal_Embedded_readonly, IDirectionality

    Overloads Property Elevationswinkel As IPhysicalQuantityOfDouble_Orientation_readonly
    ''' <summary>
    ''' This name differs from HorizontalOrientation, so it adds a new member and does not give the
    ''' inherited one a setter.
    ''' </summary>
    Overloads Property Signal_Embedded_readonly_HorizontalOrientation As IPhysicalQuantityOfDouble_Orientation_readonly

    Overloads Property BaseSignal As ISourceSignal_timedependent

End Interface

End Namespace

Imports Elribex.Foundation.Basics.PhysicalQuantities
''' <summary>
''' Zu Porogrammierung eines objektes, gilt was für den Empfang erlaubt ist, auch für die Sendeseite (für empfangen kann sich viel ändern)
''' </summary>
''' <remarks></remarks>
Public Interface ISourceSignal_readonly

    ''' <summary>
    ''' One property carries either power or energy. Callers must check which one they received.
    ''' </summary>
    ReadOnly Property QuellStaerke As IPhysicalQuantityOfDouble_PowerOrEnergy
    ReadOnly Property Richtwirkung As IDirectivity_readonly

    'User-Methoden
    ReadOnly Property IsIsotropic As Boolean

End Interface

''' <summary>
''' Writable source. Overloads redeclares both properties with setters.
''' </summary>
Public Interface ISourceSignal
    Inherits ISourceSignal_readonly

    Overloads Property QuellStaerke As IPhysicalQuantityOfDouble_PowerOrEnergy
    Overloads Property Richtwirkung As IDirectivity_readonly
End Interface

''' <summary>
''' Adds a time shift to the read-only source.
''' </summary>
Public Interface ISourceSignal_timedependent_readonly
    Inherits ISourceSignal_readonly

    ReadOnly Property TimeShift As IPhysicalQuantityOfDouble_Time_readonly
End Interface

''' <summary>
''' Inherits both the read-only and the writable source, so one object serves both paths.
''' </summary>
Public Interface ISourceSignal_timedependent
    Inherits ISourceSignal_timedependent_readonly, ISourceSignal

    Overloads Property TimeShift As IPhysicalQuantityOfDouble_Time_readonly


End Interface

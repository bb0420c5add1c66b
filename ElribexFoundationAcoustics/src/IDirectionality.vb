' Declares directivity as a periodic polar function of one angle that reports, per angle, a
' direction factor, a level bonus and a plain number factor, plus a total effect on level. A
' cosine-based variant adds an order and indexed coefficients, and its writable form also inherits
' IDirectionality.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Numerics.VB

Public Interface IDirectivity_readonly
    Inherits IContinuousPeriodicPolarFunctionOfDouble1D_readonly, IDeepCloneAndDeepCopy

    Overloads ReadOnly Property IsIsotrop As Boolean
    Overloads ReadOnly Property IsFrequencyIndependent As Boolean
    Overloads ReadOnly Property Name As String

    Function Richtfaktor(ByVal Winkel As Double) As Double
    Function Level(ByVal Winkel As Double) As IPhysicalQuantityOfDouble_LogLevelbonus
    Function Factor(ByVal Winkel As Double) As IPhysicalQuantityOfDouble_Number

    ReadOnly Property TotalEffectOnLevel As IPhysicalQuantityOfDouble_LogLevelbonus

End Interface


Public Interface IDirectionalityBasedOnCosines_readonly
    Inherits IDirectivity_readonly

    ReadOnly Property Order As Integer
    Default ReadOnly Property CosKoeff(ByVal i As Integer) As IPhysicalQuantityOfDoubleBase

End Interface

Public Interface IDirectionalityBasedOnCosines
    Inherits IDirectionalityBasedOnCosines_readonly, IDirectionality

    ''' <summary>
    ''' Re-declares the same default indexer with a setter, so code holding the writable interface
    ''' can assign coefficients by index.
    ''' </summary>
    Default Overloads Property CosKoeff(ByVal i As Integer) As IPhysicalQuantityOfDoubleBase

End Interface

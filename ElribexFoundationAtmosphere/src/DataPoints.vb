' Defines height-tagged input points for temperature, wind speed, wind direction and relative
' humidity; the direction and humidity points check their range when constructed.
Option Explicit On
Option Strict On

Imports Elribex.Foundation.Basics

Public Class TemperaturePoint
    Inherits DataPointBase

    Public T As Double
    ''' <summary>
    ''' Only T is set by the constructor; p and theta stay 0 until assigned elsewhere.
    ''' </summary>
    Public p As Double
    Public theta As Double

    Public Sub New(in_h As Double, in_T As Double)
        MyBase.New(in_h)
        T = in_T
    End Sub

End Class
Public Class WindspeedPoint
    Inherits DataPointBase


    Public v As Double

    Public Sub New(in_h As Double, in_v As Double)
        MyBase.New(in_h)
        v = in_v
    End Sub

End Class

Public Class WinddirectionPoint
    Inherits DataPointBase

    Public dir As Double

    Public Sub New(in_h As Double, in_dir As Double)
        MyBase.New(in_h)
        ' Direction is in radians, and both 0 and 2π are allowed.
        If in_dir < 0 Or in_dir > 2 * Math.PI Then Throw ExceptionThrower.ForcedException("Direction must be between 0 and 2 Pi")
        dir = in_dir
    End Sub

End Class

Public Class HumidityPoint
    Inherits DataPointBase

    Public relhumidity As Double

    Public Sub New(in_h As Double, in_relhumidity As Double)
        MyBase.New(in_h)
        ' A fraction, not percent: 0 and 1 pass, while 1.5 or 50 throw.
        If in_relhumidity > 1 Or in_relhumidity < 0 Then Throw ExceptionThrower.ForcedException("Rel. humidity must be between 0 and 1")
        relhumidity = in_relhumidity
    End Sub

End Class

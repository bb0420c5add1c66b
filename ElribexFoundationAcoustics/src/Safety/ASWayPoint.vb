' Describes one point on a ray path, linked to the previous point, with the reflector hit there
' and the directions and distances around it. Name and ToString give text labels for it.
Option Strict On
Imports MathNet.Spatial.Euclidean
Namespace Safety


''' <summary>
''' Een waypoint op het pad van een ray
''' </summary>
Public Class ASWayPoint
    Public Property Point As Point3D = Nothing
    Public Property Reflector As ASReflector = Nothing
    Public Property IncidentDirection As UnitVector3D = Nothing
    Public Property ExitDirection As UnitVector3D = Nothing
    Public Property DistanceToPreviousWaypoint As Double = 0.0
    Public Property PreviousWayPoint As ASWayPoint = Nothing
    Public Property TotalDistance As Double = 0.0
    Public Property Cast As WayPointLocation = WayPointLocation.unknown

    ''' <summary>
    ''' Chooses the label by Cast: the reflector name for a reflector point, "Q" for the source, "R"
    ''' for the receiver, and "?" otherwise.
    ''' </summary>
    ReadOnly Property Name As String
        Get
            Select Case Cast
                Case WayPointLocation.OnReflector
                    If Reflector IsNot Nothing Then Return Reflector.Name Else Return "?"
                Case WayPointLocation.IsSource
                    Return "Q"
                Case WayPointLocation.IsReceiver
                    Return "R"
                Case Else
                    Return "?"
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Unlike Name, ignores Cast. A point (1,2,3) on reflector W gives
    ''' "(1.00000;2.00000;3.00000)W", using the decimal separator of the current culture.
    ''' </summary>
    Public Function ToString() As String
        Dim this As String = ""
        Dim form As String = "0.00000"
        this = "(" & Format(Point.X, form) & ";"
        this = this & Format(Point.Y, form) & ";"
        this = this & Format(Point.Z, form) & ")"
        If Reflector IsNot Nothing Then this += Reflector.Name Else this += "?"
        Return this
    End Function


End Class

End Namespace

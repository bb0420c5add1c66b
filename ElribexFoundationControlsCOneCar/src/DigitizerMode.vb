''' <summary>
''' What the AreaDigitizer lets the user draw: a closed area, an open line, one point, a point
''' with a direction, or a point with a direction and a sector to the right (P2) and left (P3).
''' </summary>
Public Enum DigitizerMode
    Area
    Line
    Point
    Vector
    SectorAroundDirection
End Enum

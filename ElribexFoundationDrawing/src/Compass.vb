''' <summary>
''' Where a label box or marker sits relative to its point. The German short names (O = Ost) and
''' the upper/center/bottom names are other names for the same nine positions.
''' </summary>
Public Enum Compass
    Center
    North
    NorthEast
    East
    SouthEast
    South
    SouthWest
    West
    NorthWest
    Southherm
    C = Center
    N = North
    NO = NorthEast
    O = East
    SO = SouthEast
    S = South
    SW = SouthWest
    W = West
    NW = NorthWest
    UpperLeft = NorthWest
    UpperCenter = North
    UpperRight = NorthEast
    CenterLeft = West
    CenterRight = East
    BottomLeft = SouthWest
    BottomCenter = South
    BottomRight = SouthEast
End Enum

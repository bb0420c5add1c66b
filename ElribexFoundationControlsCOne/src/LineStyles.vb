''' <summary>
''' Holds the dash style and line cap enums. Values are explicit, the anchor caps start at 16 and
''' AnchorMask is 240.
''' </summary>
Public Enum ccDashStyle
    Solid = 0
    Dash = 1
    Dot = 2
    DashDot = 3
    DashDotDot = 4
    Custom = 5
End Enum

Public Enum ccLineCaps
    Flat = 0
    Square = 1
    Round = 2
    Triangle = 3
    NoAnchor = 16
    SquareAnchor = 17
    RoundAnchor = 18
    DiamondAnchor = 19
    ArrowAnchor = 20
    AnchorMask = 240
End Enum

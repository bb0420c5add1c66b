''' <summary>
''' Frame drawn around a label text. The values run from 0 without gaps, because selection lists
''' show them by index.
''' </summary>
Public Enum BoxShape
    Rectangle
    RoundedRectangle
    Ellipse
    text_only
    Schild
    RectangleBox
    CircledBox
End Enum

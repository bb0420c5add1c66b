' Flags choosing which square edges RectangleWithCircleEnds rounds; values combine.
Namespace Elribex.Foundation.Controls.Bitmaps
  <Flags>
  Public Enum Rounding
    none = 0
    Left = 1
    Right = 2
    Top = 4
    Bottom = 8
  End Enum
End Namespace

' Predefined shapes a bitmap child can draw; none draws nothing.
Namespace Elribex.Foundation.Controls.Bitmaps
  Public Enum FormEnumeration
    none
    Elribex_Logo_CC
    Elribex_C_Arrow
    Elribex_Avatar_Basic
    Windrose
    Elribex_C
    Arrow
  End Enum
End Namespace

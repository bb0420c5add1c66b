' Pairs a single-precision width field with a CustomLineCap built on the arrow-anchor base cap and
' no custom paths.
Imports System.Drawing.Drawing2D

Public Class AdjustableLineCap


  Private CapWidth As Single

  Private Cap As New CustomLineCap(Nothing, Nothing, LineCap.ArrowAnchor)


  Public Sub New(BaseLineCap As LineCap, Width As Single, Height As Single, Fill As Single)

  End Sub

End Class

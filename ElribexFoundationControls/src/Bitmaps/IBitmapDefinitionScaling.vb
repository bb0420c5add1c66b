' Placement and drawing options for a form: rotation, shift, scale with a separate height factor,
' fill and outline switches, mirroring on each axis, and gradient angle.
Namespace Elribex.Foundation.Controls.Bitmaps

  Public Interface IBitmapDefinitionScaling


    Property FormRotation As Single
    Property FormShiftX As Single
    Property FormShiftY As Single
    Property FormScale As Single
    Property FormHeightFactor As Single
    Property FormFill As Boolean
    Property FormOutline As Boolean
    Property FormFlipX As Boolean
    Property FormFlipY As Boolean
    Property FormGradientAngle As Single

  End Interface

End Namespace

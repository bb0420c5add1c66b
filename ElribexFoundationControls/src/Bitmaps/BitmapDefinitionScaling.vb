' Holds per-form drawing settings for IBitmapDefinitionScaling as plain auto-properties with no
' validation. By default rotation, shifts and gradient angle are 0, scale and height factor are 1,
' and fill is on while outline and both flips are off.
Namespace Elribex.Foundation.Controls.Bitmaps
Public Class BitmapDefinitionScaling
    Implements IBitmapDefinitionScaling

    Public Property FormRotation As Single = 0 Implements IBitmapDefinitionScaling.FormRotation
    Public Property FormShiftX As Single = 0 Implements IBitmapDefinitionScaling.FormShiftX
    Public Property FormShiftY As Single = 0 Implements IBitmapDefinitionScaling.FormShiftY
    ''' <summary>
    ''' Values are stored as given, so zero or negative scale factors are accepted here.
    ''' </summary>
    Public Property FormScale As Single = 1 Implements IBitmapDefinitionScaling.FormScale
    Public Property FormHeightFactor As Single = 1 Implements IBitmapDefinitionScaling.FormHeightFactor
    Public Property FormFill As Boolean = True Implements IBitmapDefinitionScaling.FormFill
    Public Property FormOutline As Boolean = False Implements IBitmapDefinitionScaling.FormOutline
    Public Property FormFlipX As Boolean = False Implements IBitmapDefinitionScaling.FormFlipX
    Public Property FormFlipY As Boolean = False Implements IBitmapDefinitionScaling.FormFlipY
    Public Property FormGradientAngle As Single = 0 Implements IBitmapDefinitionScaling.FormGradientAngle
End Class
End Namespace

''' <summary>
''' Store a relative uncertainty to quantities
''' </summary>
''' <remarks></remarks>
Public MustInherit Class RelativeUncertaintyBase

    Implements IDeepCloneAndDeepCopy
    Public MustOverride Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
    Public MustOverride Function Clone() As Object Implements ICloneable.Clone


End Class

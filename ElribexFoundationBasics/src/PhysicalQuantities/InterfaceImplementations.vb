Option Explicit On
Option Strict Off
Option Infer On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.Acoustics

' Interface members the classes hold under another name, reached through the interfaces
' the classes implement.

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities

    Partial Class Label

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace_Implementation(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Angle_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Angle_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Angle_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Angle Implements IPhysicalQuantityOfDoublePresentation_Angle_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Angle_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Angle) Implements IPhysicalQuantityOfDoublePresentation_Angle_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Angle
        Implements IPhysicalQuantityOfDoublePresentation_Angle

        Private Function IPhysicalQuantityOfDoublePresentation_Angle_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Angle Implements IPhysicalQuantityOfDoublePresentation_Angle_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Angle_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Angle) Implements IPhysicalQuantityOfDoublePresentation_Angle_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Area_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Area_readonly

        Private Function IPhysicalQuantityOfDouble_Area_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Area Implements IPhysicalQuantityOfDouble_Area_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Area_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Area Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Area_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Area) Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Area
        Implements IPhysicalQuantityOfDoublePresentation_Area

        Private Function IPhysicalQuantityOfDoublePresentation_Area_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Area Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Area_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Area) Implements IPhysicalQuantityOfDoublePresentation_Area_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Density_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Density_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Density_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Density Implements IPhysicalQuantityOfDoublePresentation_Density_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Density_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Density) Implements IPhysicalQuantityOfDoublePresentation_Density_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Density
        Implements IPhysicalQuantityOfDoublePresentation_Density

        Private Function IPhysicalQuantityOfDoublePresentation_Density_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Density Implements IPhysicalQuantityOfDoublePresentation_Density_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Density_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Density) Implements IPhysicalQuantityOfDoublePresentation_Density_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Direction_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Direction_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Direction_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Direction Implements IPhysicalQuantityOfDoublePresentation_Direction_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Direction_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Direction) Implements IPhysicalQuantityOfDoublePresentation_Direction_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Direction
        Implements IPhysicalQuantityOfDoublePresentation_Direction

        Private Function IPhysicalQuantityOfDoublePresentation_Direction_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Direction Implements IPhysicalQuantityOfDoublePresentation_Direction_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Direction_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Direction) Implements IPhysicalQuantityOfDoublePresentation_Direction_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly
        Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_EnergyDensity Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_EnergyDensity) Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_EnergyDensity
        Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity

        Private Function IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_EnergyDensity Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_EnergyDensity) Implements IPhysicalQuantityOfDoublePresentation_EnergyDensity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Energy_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Energy_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Energy Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Energy_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Energy) Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Energy
        Implements IPresentationSettingsOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_Energy

        Private Function IPhysicalQuantityOfDoublePresentation_Energy_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Energy Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Energy_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Energy) Implements IPhysicalQuantityOfDoublePresentation_Energy_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Property IPresentationSettingsOfDouble_IncrementInBaseUnit_Implementation As Double Implements IPresentationSettingsOfDouble.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPresentationSettingsOfDouble_MaxValueInBaseUnit_Implementation As Double Implements IPresentationSettingsOfDouble.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPresentationSettingsOfDouble_MinValueInBaseUnit_Implementation As Double Implements IPresentationSettingsOfDouble.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPresentationSettingsOfDouble_PresentationIncrement_Implementation As Double Implements IPresentationSettingsOfDouble.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPresentationSettingsOfDouble_PresentationMaxValue_Implementation As Double Implements IPresentationSettingsOfDouble.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPresentationSettingsOfDouble_PresentationMinValue_Implementation As Double Implements IPresentationSettingsOfDouble.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private ReadOnly Property IPresentationSettingsOfDouble_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPresentationSettingsOfDouble.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Frequency_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Frequency_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Frequency Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Frequency_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Frequency) Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Frequency
        Implements IPhysicalQuantityOfDoublePresentation_Frequency

        Private Function IPhysicalQuantityOfDouble_Frequency_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Frequency Implements IPhysicalQuantityOfDouble_Frequency_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Frequency_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Frequency Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Frequency_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Frequency) Implements IPhysicalQuantityOfDoublePresentation_Frequency_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Length_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Length_readonly

        Private Function IPhysicalQuantityOfDouble_Length_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Length Implements IPhysicalQuantityOfDouble_Length_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Length_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Length Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Length_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Length) Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Length
        Implements IPhysicalQuantityOfDoublePresentation_Length

        Private Function IPhysicalQuantityOfDouble_Length_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Length Implements IPhysicalQuantityOfDouble_Length_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Length_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Length Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Length_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Length) Implements IPhysicalQuantityOfDoublePresentation_Length_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevel_readonly
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_LogLevel_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_LogLevel Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_LogLevel_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_LogLevel) Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus)
        Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_LogLevelbonus Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_LogLevelbonus) Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevelbonus
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_LogLevelbonus)
        Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevelbonus_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevelbonus_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of LogLevelbonus)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_LogLevelbonus Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_LogLevelbonus) Implements IPhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevel
        Implements IPhysicalQuantityOfDoublePresentation_LogLevel

        Private Function IPhysicalQuantityOfDoublePresentation_LogLevel_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_LogLevel Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_LogLevel_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_LogLevel) Implements IPhysicalQuantityOfDoublePresentation_LogLevel_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Mass_readonly
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Mass)
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_Mass_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Mass_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Mass Implements IPhysicalQuantityOfDoublePresentation_Mass_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Mass_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Mass) Implements IPhysicalQuantityOfDoublePresentation_Mass_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Mass
        Implements IPhysicalQuantityOfDoublePresentation_Mass

        Private Function IPhysicalQuantityOfDoublePresentation_Mass_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Mass Implements IPhysicalQuantityOfDoublePresentation_Mass_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Mass_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Mass) Implements IPhysicalQuantityOfDoublePresentation_Mass_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Number_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Number_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Number_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Number Implements IPhysicalQuantityOfDoublePresentation_Number_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Number_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Number) Implements IPhysicalQuantityOfDoublePresentation_Number_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Number
        Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Number)
        Implements IPhysicalQuantityOfDoublePresentation_Number

        Private Function IPhysicalQuantityOfDoublePresentation_Number_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Number Implements IPhysicalQuantityOfDoublePresentation_Number_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Number_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Number) Implements IPhysicalQuantityOfDoublePresentation_Number_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Orientation_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Orientation
        Implements IPhysicalQuantityOfDoublePresentation_Orientation

        Private Function IPhysicalQuantityOfDoublePresentation_Orientation_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Orientation Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Orientation_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Orientation) Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Percent_readonly
        Implements IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Percent_readonly, PhysicalQuantityOfDoublePresentation_Percent)
        Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Percent_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Percent Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Percent_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Percent) Implements IPhysicalQuantityOfDoublePresentation_Percent_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Percent
        Implements IPhysicalQuantityOfDoublePresentation_Percent

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Function IDeepCloneable_Of_PhysicalQuantityOfDoublePresentation_Percent_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Percent Implements IDeepCloneable(Of PhysicalQuantityOfDoublePresentation_Percent).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IDeepCloneAndDeepCopy_Of_PhysicalQuantityOfDoublePresentation_Percent_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Percent) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Percent).DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Power_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Power_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Power_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Power Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Power_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Power) Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Power
        Implements IDeepCloneAndDeepCopy(Of IPhysicalQuantityOfDoublePresentation_Power_readonly, PhysicalQuantityOfDoublePresentation_Power)
        Implements IPhysicalQuantityOfDoublePresentation_Power

        Private Function IPhysicalQuantityOfDoublePresentation_Power_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Power Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Power_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Power) Implements IPhysicalQuantityOfDoublePresentation_Power_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IDeepCloneAndDeepCopy_Of_PhysicalQuantityOfDoublePresentation_Power_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Power) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_Power).DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Pressure_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Pressure_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_Pressure_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Pressure Implements IPhysicalQuantityOfDoublePresentation_Pressure_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Pressure_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Pressure) Implements IPhysicalQuantityOfDoublePresentation_Pressure_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Pressure
        Implements IPhysicalQuantityOfDoublePresentation_Pressure

        Private Function IPhysicalQuantityOfDoublePresentation_Pressure_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Pressure Implements IPhysicalQuantityOfDoublePresentation_Pressure_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Pressure_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Pressure) Implements IPhysicalQuantityOfDoublePresentation_Pressure_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RainfallRate_readonly
        Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly

        Private Function IPhysicalQuantityOfDouble_RainfallRate_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_RainfallRate Implements IPhysicalQuantityOfDouble_RainfallRate_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_RainfallRate Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_RainfallRate) Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RainfallRate
        Implements IPhysicalQuantityOfDoublePresentation_RainfallRate

        Private Function IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_RainfallRate Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_RainfallRate) Implements IPhysicalQuantityOfDoublePresentation_RainfallRate_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly
        Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_RelativeHumidity Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_RelativeHumidity) Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RelativeHumidity
        Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity

        Private Function IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_RelativeHumidity Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_RelativeHumidity) Implements IPhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly

        Private ReadOnly Property IPhysicalQuantity_PhysicalQuantitiesAll_Implementation As PhysicalQuantitiesAll Implements IPhysicalQuantity.PhysicalQuantitiesAll
            Get
                Return _physicalquantity.PhysicalQuantitiesAll
            End Get
        End Property

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter

        Private ReadOnly Property IPhysicalQuantity_PhysicalQuantitiesAll_Implementation As PhysicalQuantitiesAll Implements IPhysicalQuantity.PhysicalQuantitiesAll
            Get
                Return _physicalquantity.PhysicalQuantitiesAll
            End Get
        End Property

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly
        Implements ISettingBasics
        Implements IPhysicalQuantityBasics
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
        Implements ISettingBasics
        Implements IPhysicalQuantityBasics
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter
        Implements IPhysicalQuantityOfDouble_SoundExposure_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly
        Implements IPresentationSettingsOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly
        Implements IPresentationSettingsOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
        Implements IPresentationSettingsOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly
        Implements IPhysicalQuantityPresentation
        Implements IPresentationOfDouble
        Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter)
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
        Implements IPhysicalQuantityPresentation
        Implements IPresentationOfDouble
        Implements IPhysicalQuantityOfDouble(Of SoundPressureEquivalenceLevel_Z_Filter)
        Implements IDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter)
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter

        Private Sub IDeepCloneAndDeepCopy_Of_PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter) Implements IDeepCloneAndDeepCopy(Of PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter).DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly
        Implements IName_readonly
        Implements IPresentationOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter
        Implements IName_readonly
        Implements IValue
        Implements IValueConvertible
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepClonable
        Implements IPresentationOfDouble
        Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace_Implementation(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Temperature_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Temperature_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Temperature_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Temperature Implements IPhysicalQuantityOfDouble_Temperature_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Temperature_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Temperature Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Temperature_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Temperature) Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Temperature
        Implements IPhysicalQuantityOfDoublePresentation_Temperature

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Temperature_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Temperature_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Temperature Implements IPhysicalQuantityOfDouble_Temperature_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Temperature_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Temperature Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Temperature_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Temperature) Implements IPhysicalQuantityOfDoublePresentation_Temperature_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Time_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Time_readonly

        Private Function IPhysicalQuantityOfDouble_Time_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Time Implements IPhysicalQuantityOfDouble_Time_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Time_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Time Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Time_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Time) Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Time
        Implements IPhysicalQuantityOfDoublePresentation_Time

        Private Function IPhysicalQuantityOfDouble_Time_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Time Implements IPhysicalQuantityOfDouble_Time_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Time_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Time Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Time_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Time) Implements IPhysicalQuantityOfDoublePresentation_Time_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Time_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Time) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Time).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Time_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Time)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Time).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Velocity_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly

        Private Function IPhysicalQuantityOfDouble_Velocity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Velocity Implements IPhysicalQuantityOfDouble_Velocity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentation_Velocity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Velocity Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Sub IPhysicalQuantityOfDoublePresentation_Velocity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Velocity) Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Velocity
        Implements IPhysicalQuantityOfDoublePresentation_Velocity

        Private Function IPhysicalQuantityOfDoublePresentation_Velocity_readonly_DeepCopy_Implementation() As PhysicalQuantityOfDoublePresentation_Velocity Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoublePresentationBase_ToString_Implementation() As String Implements IPhysicalQuantityOfDoublePresentationBase.ToString
            Return Me.ToString()
        End Function

        Private Function INamed_ToString_Implementation(format As String) As String Implements INamed.ToString
            Return Me.ToString(format)
        End Function

        Private Property IPhysicalQuantityOfDoublePresentationBase_IncrementInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.IncrementInBaseUnit
            Get
                Return Me.IncrementInBaseUnit
            End Get
            Set(value As Double)
                Me.IncrementInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MaxValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MaxValueInBaseUnit
            Get
                Return Me.MaxValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MaxValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_MinValueInBaseUnit_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.MinValueInBaseUnit
            Get
                Return Me.MinValueInBaseUnit
            End Get
            Set(value As Double)
                Me.MinValueInBaseUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationFormat_Implementation As String Implements IPhysicalQuantityOfDoublePresentationBase.PresentationFormat
            Get
                Return Me.PresentationFormat
            End Get
            Set(value As String)
                Me.PresentationFormat = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationIncrement_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationIncrement
            Get
                Return Me.PresentationIncrement
            End Get
            Set(value As Double)
                Me.PresentationIncrement = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMaxValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMaxValue
            Get
                Return Me.PresentationMaxValue
            End Get
            Set(value As Double)
                Me.PresentationMaxValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationMinValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationMinValue
            Get
                Return Me.PresentationMinValue
            End Get
            Set(value As Double)
                Me.PresentationMinValue = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnit_Implementation As UnitsEnum Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnit
            Get
                Return Me.PresentationUnit
            End Get
            Set(value As UnitsEnum)
                Me.PresentationUnit = value
            End Set
        End Property

        Private Property IPhysicalQuantityOfDoublePresentationBase_PresentationValue_Implementation As Double Implements IPhysicalQuantityOfDoublePresentationBase.PresentationValue
            Get
                Return Me.PresentationValue
            End Get
            Set(value As Double)
                Me.PresentationValue = value
            End Set
        End Property

        Private ReadOnly Property INamed_readonly_Name_Implementation As String Implements INamed_readonly.Name
            Get
                Return Me.Name
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationSettings_Implementation As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentationBase.PresentationSettings
            Get
                Return Me.PresentationSettings
            End Get
        End Property

        Private ReadOnly Property IPhysicalQuantityOfDoublePresentationBase_PresentationUnits_Implementation As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentationBase.PresentationUnits
            Get
                Return Me.PresentationUnits
            End Get
        End Property

        Private Sub IPhysicalQuantityOfDoublePresentation_Velocity_readonly_DeepCopyInPlace_Implementation(target As PhysicalQuantityOfDoublePresentation_Velocity) Implements IPhysicalQuantityOfDoublePresentation_Velocity_readonly.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Angle_readonly
        Implements IPhysicalQuantityOfDouble_Angle_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Angle_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Angle
        Implements IPhysicalQuantityOfDouble_Angle

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Angle_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Angle_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Angle)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Angle).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Area_readonly
        Implements IPhysicalQuantityOfDouble_Area_readonly

        Private Function IPhysicalQuantityOfDouble_Area_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Area Implements IPhysicalQuantityOfDouble_Area_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Area
        Implements IPhysicalQuantityOfDouble_Area

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Area_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Area) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Area).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Area_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Area)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Area).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Density_readonly
        Implements IPhysicalQuantityOfDouble_Density_readonly

        Private Function IPhysicalQuantityOfDouble_Density_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Density Implements IPhysicalQuantityOfDouble_Density_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Density
        Implements IPhysicalQuantityOfDouble_Density

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Density_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Density) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Density).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Density_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Density)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Density).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Direction_readonly
        Implements IPhysicalQuantityOfDouble_Direction_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Direction_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Direction
        Implements IPhysicalQuantityOfDouble_Direction

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Direction_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Direction_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Direction)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Direction).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_EnergyDensity_readonly
        Implements IPhysicalQuantityOfDouble_EnergyDensity_readonly

        Private Function IPhysicalQuantityOfDouble_EnergyDensity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_EnergyDensity Implements IPhysicalQuantityOfDouble_EnergyDensity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_EnergyDensity
        Implements IPhysicalQuantityOfDouble_EnergyDensity

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_EnergyDensity_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_EnergyDensity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_EnergyDensity Implements IPhysicalQuantityOfDouble_EnergyDensity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_EnergyDensity_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of EnergyDensity)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of EnergyDensity).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Energy_readonly
        Implements IPhysicalQuantityOfDouble_Energy_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_PowerOrEnergy_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_PowerOrEnergy_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IPhysicalQuantityOfDouble_PowerOrEnergy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Energy
        Implements IPhysicalQuantityOfDouble_Energy

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Energy_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_PowerOrEnergy_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IPhysicalQuantityOfDouble_PowerOrEnergy.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Energy_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Energy)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Energy).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Frequency_readonly
        Implements IPhysicalQuantityOfDouble_Frequency_readonly

        Private Function IPhysicalQuantityOfDouble_Frequency_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Frequency Implements IPhysicalQuantityOfDouble_Frequency_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Frequency
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Frequency

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Frequency_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Frequency_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Frequency)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Frequency).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Length_readonly
        Implements IPhysicalQuantityOfDouble_Length_readonly

        Private Function IDeepCloneable_Of_PhysicalQuantityOfDouble_Length_DeepCopy_Implementation() As PhysicalQuantityOfDouble_Length Implements IDeepCloneable(Of PhysicalQuantityOfDouble_Length).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Length_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Length Implements IPhysicalQuantityOfDouble_Length_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Length
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Length

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Length_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Length) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Length).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Length_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Length)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Length).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_LogLevel_readonly
        Implements IPhysicalQuantityOfDouble_LogLevel_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_PhysicalQuantityOfDouble_LogLevel_DeepCopy_Implementation() As PhysicalQuantityOfDouble_LogLevel Implements IDeepCloneable(Of PhysicalQuantityOfDouble_LogLevel).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_LogLevelbonus_readonly
        Implements IPhysicalQuantityOfDouble_LogLevelbonus_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_PhysicalQuantityOfDouble_LogLevelbonus_DeepCopy_Implementation() As PhysicalQuantityOfDouble_LogLevelbonus Implements IDeepCloneable(Of PhysicalQuantityOfDouble_LogLevelbonus).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_LogLevelbonus
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_LogLevelbonus

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevelbonus_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevelbonus_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of LogLevelbonus)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevelbonus).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_LogLevel
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_LogLevel

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_LogLevel_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of LogLevel)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of LogLevel).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Mass_readonly
        Implements IPhysicalQuantityOfDouble_Mass_readonly

        Private Function IDeepCloneable_Of_PhysicalQuantityOfDouble_Mass_DeepCopy_Implementation() As PhysicalQuantityOfDouble_Mass Implements IDeepCloneable(Of PhysicalQuantityOfDouble_Mass).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Mass_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Mass Implements IPhysicalQuantityOfDouble_Mass_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Mass
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Mass

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Mass_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Mass_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Mass)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Mass).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Number_readonly
        Implements IPhysicalQuantityOfDouble_Number_readonly

        Private Function IPhysicalQuantityOfDouble_NumberOrPercentage_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_NumberOrPercentage Implements IPhysicalQuantityOfDouble_NumberOrPercentage_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Number
        Implements IPhysicalQuantityOfDouble_Number

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Number_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Number) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Number).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_NumberOrPercentage_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_NumberOrPercentage Implements IPhysicalQuantityOfDouble_NumberOrPercentage.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Number_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Number)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Number).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Orientation_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection)
        Implements IPhysicalQuantityOfDouble_Orientation_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Orientation_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation)).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Orientation
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_AngleOrDirection)
        Implements IPhysicalQuantityOfDouble_Orientation
        Implements IPhysicalQuantityOfDouble_AngleOrDirection

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Orientation_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Orientation_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Orientation)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Orientation).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_AngleOrDirection_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_AngleOrDirection Implements IPhysicalQuantityOfDouble_AngleOrDirection_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Percent_readonly
        Implements IPhysicalQuantityOfDouble_Percent_readonly

        Private Function IPhysicalQuantityOfDouble_NumberOrPercentage_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_NumberOrPercentage Implements IPhysicalQuantityOfDouble_NumberOrPercentage_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Percent
        Implements IPhysicalQuantityOfDouble_Percent

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Percent_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_NumberOrPercentage_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_NumberOrPercentage Implements IPhysicalQuantityOfDouble_NumberOrPercentage.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Percent_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Percent)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Percent).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Power_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Power))
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_PowerOrEnergy)
        Implements IPhysicalQuantityOfDouble_Power_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Power)
        Implements IDeepCloneAndDeepCopy

        Private Function IPhysicalQuantityOfDouble_PowerOrEnergy_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IPhysicalQuantityOfDouble_PowerOrEnergy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Power
        Implements IPhysicalQuantityOfDouble_Power

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Power_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Power) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Power)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Power_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Power) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Power).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_Power_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Power Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Power).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Power_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Power Implements IPhysicalQuantityOfDouble_Power_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_PowerOrEnergy_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IPhysicalQuantityOfDouble_PowerOrEnergy.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_PowerOrEnergy_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_PowerOrEnergy Implements IPhysicalQuantityOfDouble_PowerOrEnergy_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace_Implementation(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Power_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Power)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Power).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Pressure_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure))
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_Pressure)
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDouble_Pressure_readonly

        Private Function IPhysicalQuantityOfDouble_Pressure_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Pressure Implements IPhysicalQuantityOfDouble_Pressure_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Pressure
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Pressure

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Pressure_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Pressure_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Pressure)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Pressure).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_RainfallRate_readonly
        Implements IPhysicalQuantityOfDouble_RainfallRate_readonly

        Private Function IPhysicalQuantityOfDouble_RainfallRate_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_RainfallRate Implements IPhysicalQuantityOfDouble_RainfallRate_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_RainfallRate
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_RainfallRate

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_RainfallRate_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_RainfallRate_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of RainfallRate)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of RainfallRate).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_RelativeHumidity_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity))
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_RelativeHumidity)
        Implements IDeepCloneAndDeepCopy
        Implements IPhysicalQuantityOfDouble_RelativeHumidity_readonly

        Private Function IPhysicalQuantityOfDouble_RelativeHumidity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_RelativeHumidity Implements IPhysicalQuantityOfDouble_RelativeHumidity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_RelativeHumidity
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_RelativeHumidity

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_RelativeHumidity_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_RelativeHumidity_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of RelativeHumidity)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of RelativeHumidity).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter_readonly

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_A_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_A_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter_readonly

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_C_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_C_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly
        Implements IFrequencyFilterBase
        Implements ITimeFilterBase
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of Z_Filter, EventLevel))
        Implements IValueReadable
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundEnergyLevel_Z_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergyLevel_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergyLevel_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergyLevel_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly
        Implements IValueReadable
        Implements IFrequencyFilterBase
        Implements ITimeFilterBase
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of A_Filter, EventLevel))
        Implements IPhysicalQuantityOfDouble_SoundEnergy_A_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_A_Filter
        Implements IValueReadable
        Implements IValueWritable
        Implements ValueWriteableByUnum
        Implements ValueReadableByUnitEnum
        Implements IPhysicalQuantityOfDouble_SoundEnergy_A_Filter
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.A_Filter, Acoustics.EventLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergy_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergy_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_A_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly
        Implements IValueReadable
        Implements IFrequencyFilterBase
        Implements ITimeFilterBase
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of C_Filter, EventLevel))
        Implements IPhysicalQuantityOfDouble_SoundEnergy_C_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_C_Filter
        Implements IValueReadable
        Implements IValueWritable
        Implements ValueWriteableByUnum
        Implements ValueReadableByUnitEnum
        Implements IPhysicalQuantityOfDouble_SoundEnergy_C_Filter
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EventLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergy_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergy_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundEnergy_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_C_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of Z_Filter, EventLevel))
        Implements IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundEnergy_Z_Filter
        Implements IPhysicalQuantityOfDouble_SoundEnergy_Z_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundEnergy_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundEnergy_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_ISoundValueOfDouble_Of_Z_Filter_EventLevel_DeepCopy_Implementation() As ISoundValueOfDouble(Of Z_Filter, EventLevel) Implements IDeepCloneable(Of ISoundValueOfDouble(Of Z_Filter, EventLevel)).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EventLevel))
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposureLevel_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_ISoundLevelOfDouble_Of_A_Filter_EventLevel_DeepCopy_Implementation() As ISoundLevelOfDouble(Of A_Filter, EventLevel) Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EventLevel)).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposureLevel_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
        Implements IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EventLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposureLevel_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposureLevel_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposureLevel_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposureLevel_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_A_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundExposure_A_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_A_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_C_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundExposure_C_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_C_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundExposure_Z_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundExposure_Z_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundExposure_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundExposure_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundExposure_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_A_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPowerLevel_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of C_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_C_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.C_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPowerLevel_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of Z_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundLevel).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Implements IPhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.Z_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPowerLevel_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPowerLevel_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of A_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPower_A_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_A_Filter
        Implements IPhysicalQuantityOfDouble_SoundPower_A_Filter
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.A_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_A_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of C_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_C_Filter
        Implements IPhysicalQuantityOfDouble_SoundPower_C_Filter
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.C_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_C_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of Z_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter_readonly

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_Z_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundPower_Z_Filter
        Implements Acoustics.ISoundValueOfDouble(Of Acoustics.Z_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPower_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPower_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPower_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly
        Implements IDeepCloneable(Of ISoundLevelOfDouble(Of A_Filter, EquivalenceLevel))
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter_readonly

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_A_Filter
        Implements Acoustics.ISoundLevelOfDouble(Of Acoustics.A_Filter, Acoustics.EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_A_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter_readonly

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_C_Filter
        Implements IPhysicalQuantityOfDouble_LogLevelBase

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_C_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter_readonly

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property

        Private Function IPhysicalQuantityOfDouble_SoundLevel_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_LogLevelBase).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalenceLevel_Z_Filter
        Implements IPhysicalQuantityOfDouble_LogLevelBase

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundLevel_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundLevel Implements IPhysicalQuantityOfDouble_SoundLevel.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalenceLevel_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalenceLevel_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalenceLevel_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_LogLevelBase_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_LogLevelBase Implements IPhysicalQuantityOfDouble_LogLevelBase.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter))
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter)
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of A_Filter, EquivalenceLevel))
        Implements IDeepCloneAndDeepCopy

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter
        Implements ISoundValueOfDouble(Of A_Filter, EquivalenceLevel)
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property

        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace_Implementation(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Me.DeepCopyInPlace(target)
        End Sub

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_A_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_A_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_A_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter))
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter)
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of C_Filter, EquivalenceLevel))
        Implements IDeepCloneAndDeepCopy

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble(Of SoundPressureEquivalence_C_Filter)
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter)
        Implements IPhysicalQuantityOfDouble_SoundValue
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter
        Implements ISoundValueOfDouble(Of C_Filter, EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_C_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_C_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_C_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_C_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter))
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
        Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter)
        Implements IDeepCloneable(Of ISoundValueOfDouble(Of Z_Filter, EquivalenceLevel))
        Implements IDeepCloneAndDeepCopy

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IDeepCloneable(Of IPhysicalQuantityOfDouble_SoundValue).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_SoundValue_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterEnum_Implementation As FrequencyFilter.FrequencyWeighting Implements IFrequencyFilter.FrequencyFilterEnum
            Get
                Return Me.FrequencyFilterEnum
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterName_Implementation As String Implements IFrequencyFilter.FrequencyFilterName
            Get
                Return Me.FrequencyFilterName
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterSymbol_Implementation As String Implements IFrequencyFilter.FrequencyFilterSymbol
            Get
                Return Me.FrequencyFilterSymbol
            End Get
        End Property

        Private ReadOnly Property IFrequencyFilter_FrequencyFilterType_Implementation As Type Implements IFrequencyFilter.FrequencyFilterType
            Get
                Return Me.FrequencyFilterType
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterEnum_Implementation As TimeseriesToSingleValueOperator.Leveltype Implements ITimeseriesToSingleValueOperator.TimeFilterEnum
            Get
                Return Me.TimeFilterEnum
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterName_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterName
            Get
                Return Me.TimeFilterName
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterSymbol_Implementation As String Implements ITimeseriesToSingleValueOperator.TimeFilterSymbol
            Get
                Return Me.TimeFilterSymbol
            End Get
        End Property

        Private ReadOnly Property ITimeseriesToSingleValueOperator_TimeFilterType_Implementation As Type Implements ITimeseriesToSingleValueOperator.TimeFilterType
            Get
                Return Me.TimeFilterType
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble(Of SoundPressureEquivalence_Z_Filter)
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter)
        Implements IPhysicalQuantityOfDouble_SoundValue
        Implements IPhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter
        Implements ISoundValueOfDouble(Of Z_Filter, EquivalenceLevel)

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_SoundPressureEquivalence_Z_Filter_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of SoundPressureEquivalence_Z_Filter)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of SoundPressureEquivalence_Z_Filter).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_SoundValue_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_SoundValue Implements IPhysicalQuantityOfDouble_SoundValue.DeepCopy
            Return Me.DeepCopy()
        End Function

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return _value
            End Get
        End Property

        Private ReadOnly Property ISoundValueOfDoubleGeneral_Value_Implementation(u As UnitsEnum) As Double Implements ISoundValueOfDoubleGeneral.Value
            Get
                Return Me.Value(u)
            End Get
        End Property
    End Class

    Partial Class PhysicalQuantityOfDouble_Temperature_readonly
        Implements IPhysicalQuantityOfDouble_Temperature_readonly

        Private Function IDeepCloneable_Of_IPhysicalQuantityOfDoubleWithUnitDefault_Of_Temperature_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature) Implements IDeepCloneable(Of IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature)).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Function IPhysicalQuantityOfDouble_Temperature_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Temperature Implements IPhysicalQuantityOfDouble_Temperature_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Temperature
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Temperature

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Temperature_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Temperature_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Temperature)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Temperature).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Time_readonly
        Implements IPhysicalQuantityOfDouble_Time_readonly

        Private Function IPhysicalQuantityOfDouble_Time_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Time Implements IPhysicalQuantityOfDouble_Time_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Time
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble_Time

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Time_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Time) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Time).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Time_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Time)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Time).SetAs
            Me.SetAs(b)
        End Sub
    End Class

    Partial Class PhysicalQuantityOfDouble_Velocity_readonly
        Implements IPhysicalQuantityOfDouble_Velocity_readonly

        Private Function IPhysicalQuantityOfDouble_Velocity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Velocity Implements IPhysicalQuantityOfDouble_Velocity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

    Partial Class PhysicalQuantityOfDouble_Velocity
        Implements IPhysicalQuantityOfDoubleBase
        Implements IPhysicalQuantityOfDouble(Of Velocity)
        Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity)
        Implements IPhysicalQuantityOfDouble_Velocity

        Private Property IPhysicalQuantityOfDoubleBase_Value_Implementation(u As UnitsEnum) As Double Implements IPhysicalQuantityOfDoubleBase.Value
            Get
                Return Me.Value(u)
            End Get
            Set(value As Double)
                Me.Value(u) = value
            End Set
        End Property

        Private Function IPhysicalQuantityOfDoubleWithUnitDefault_Of_Velocity_DeepCopy_Implementation() As IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity).DeepCopy
            Return Me.DeepCopy()
        End Function

        Private Property IPhysicalQuantityOfDoubleBaseWithUnitDefault_Value_Implementation As Double Implements IPhysicalQuantityOfDoubleBaseWithUnitDefault.Value
            Get
                Return _value
            End Get
            Set(value As Double)
                _value = value
            End Set
        End Property

        Private Sub IPhysicalQuantityOfDoubleWithUnitDefault_Of_Velocity_SetAs_Implementation(b As IPhysicalQuantityOfDouble_readonly(Of Velocity)) Implements IPhysicalQuantityOfDoubleWithUnitDefault(Of Velocity).SetAs
            Me.SetAs(b)
        End Sub

        Private Function IPhysicalQuantityOfDouble_Velocity_readonly_DeepCopy_Implementation() As IPhysicalQuantityOfDouble_Velocity Implements IPhysicalQuantityOfDouble_Velocity_readonly.DeepCopy
            Return Me.DeepCopy()
        End Function
    End Class

End Namespace


' Adds arithmetic, unit-aware value access and copying to the presentation variants of the
' rainfall-rate and velocity quantities, and both classes follow the same pattern. The inherited
' _value always holds the number in the base unit. Value(u) converts on the way in or out through
' a DerivedUnit looked up by enum. The operators and copy routines work on raw base-unit numbers
' and carry along the presentation settings and range fields declared in the other part of each
' class.
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Namespace PhysicalQuantities
Partial Public Class PhysicalQuantityOfDoublePresentation_RainfallRate
  Inherits PhysicalQuantityOfDouble_RainfallRate
  ''' <summary>
  ''' The result starts as a copy of a, so it keeps a's name, active unit, format and limits, and
  ''' only b's base-unit value is used. Example: a holding 5 and b holding 2 give a new object
  ''' holding 7 with a's settings, while a itself stays 5. The sum is not checked against the min or
  ''' max value.
  ''' </summary>
  Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_RainfallRate, b As PhysicalQuantityOfDouble_RainfallRate_readonly) As PhysicalQuantityOfDoublePresentation_RainfallRate
    Dim re As New PhysicalQuantityOfDoublePresentation_RainfallRate(a)
    re._value += b._value
    Return re
  End Operator
  ''' <summary>
  ''' Works like the addition above but subtracts, so a of 5 minus b of 2 yields 3 in the base unit.
  ''' </summary>
  Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_RainfallRate, b As PhysicalQuantityOfDouble_RainfallRate_readonly) As PhysicalQuantityOfDoublePresentation_RainfallRate
    Dim re As New PhysicalQuantityOfDoublePresentation_RainfallRate(a)
    re._value -= b._value
    Return re
  End Operator
  Public Shadows Property Value As Double
    Get
      Return _value
    End Get
    Set(Value As Double)
      _value = Value
    End Set
  End Property
  ''' <summary>
  ''' The base unit and DefaultAndBase both read the stored number directly. Any other enum is
  ''' resolved to a unit instance that must belong to the rainfall-rate quantity and be a
  ''' DerivedUnit, or DirectCast throws InvalidCastException. A unit of another quantity raises
  ''' NotImplementedException.
  ''' </summary>
  Public Shadows Property Value(u As UnitsEnum) As Double
    Get
      If u = PhysicalQuantityOfDouble_RainfallRate._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
        Return _value
      Else
        Dim unit = PhysicalUnit.GetInstance(u)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Get
    Set(Value As Double)
      ' The incoming number is in unit u and is converted to the base unit before it is stored, so
      ' later reads in any unit agree.
      If u = PhysicalQuantityOfDouble_RainfallRate._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
        _value = Value
      Else
        Dim unit = PhysicalUnit.GetInstance(u)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.RainfallRate Then
          Dim s = DirectCast(unit, DerivedUnit)
          _value = s.ConvertDisplayedToInternal(Value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Set
  End Property
  Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_RainfallRate
    If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_RainfallRate Then
      Throw New Exception("wrong DeepCopy called")
    End If
    Dim re As New PhysicalQuantityOfDoublePresentation_RainfallRate(Me)
    Return re
  End Function
  ''' <summary>
  ''' A Nothing target is ignored. The settings are copied into the target's existing settings
  ''' object rather than replacing it, so code holding that object sees the new values. The limits
  ''' are copied as plain base-unit numbers.
  ''' </summary>
  Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_RainfallRate)
    If target Is Nothing Then
      Exit Sub
    Else
      MyBase.DeepCopyInPlace(target)
      _presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target._maxValueInBaseUnit = _maxValueInBaseUnit
      target._minValueInBaseUnit = _minValueInBaseUnit
      target._incrementInBaseUnit = _incrementInBaseUnit
    End If
  End Sub
End Class
Partial Public Class PhysicalQuantityOfDoublePresentation_Velocity
  Inherits PhysicalQuantityOfDouble_Velocity
  Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Velocity, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDoublePresentation_Velocity
    Dim re As New PhysicalQuantityOfDoublePresentation_Velocity(a)
    re._value += b._value
    Return re
  End Operator
  Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Velocity, b As PhysicalQuantityOfDouble_Velocity_readonly) As PhysicalQuantityOfDoublePresentation_Velocity
    Dim re As New PhysicalQuantityOfDoublePresentation_Velocity(a)
    re._value -= b._value
    Return re
  End Operator
  Public Shadows Property Value As Double
    Get
      Return _value
    End Get
    Set(Value As Double)
      _value = Value
    End Set
  End Property
  ''' <summary>
  ''' Works like the rainfall-rate version, but accepts only units whose quantity is Velocity.
  ''' </summary>
  Public Shadows Property Value(u As UnitsEnum) As Double
    Get
      If u = PhysicalQuantityOfDouble_Velocity._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
        Return _value
      Else
        Dim unit = PhysicalUnit.GetInstance(u)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          Return s.ConvertInternalToDisplayed(_value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Get
    Set(Value As Double)
      If u = PhysicalQuantityOfDouble_Velocity._baseunit.UnitsEnum Or u = UnitsEnum.DefaultAndBase Then
        _value = Value
      Else
        Dim unit = PhysicalUnit.GetInstance(u)
        If unit.PhysicalQuantitiesEnum = PhysicalQuantities.Velocity Then
          Dim s = DirectCast(unit, DerivedUnit)
          _value = s.ConvertDisplayedToInternal(Value)
        Else
          Throw New NotImplementedException
        End If
      End If
    End Set
  End Property
  Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Velocity
    If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Velocity Then
      Throw New Exception("wrong DeepCopy called")
    End If
    Dim re As New PhysicalQuantityOfDoublePresentation_Velocity(Me)
    Return re
  End Function
  ''' <summary>
  ''' Mirrors the rainfall-rate DeepCopyInPlace: a Nothing target is skipped, and settings are
  ''' copied into the target's own instance.
  ''' </summary>
  Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Velocity)
    If target Is Nothing Then
      Exit Sub
    Else
      MyBase.DeepCopyInPlace(target)
      _presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target._maxValueInBaseUnit = _maxValueInBaseUnit
      target._minValueInBaseUnit = _minValueInBaseUnit
      target._incrementInBaseUnit = _incrementInBaseUnit
    End If
  End Sub
End Class
End Namespace

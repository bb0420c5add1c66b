Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities
''' <summary>
'''  REP A EN 15152 Electrotechnical and electronic sensor technology - Basis of physical size systems and derived quantities - Part 652: SoundPower_A_Filter(NUTZedit by user)
'''  NUTZVisible by user
'''  NUTZmigration_foundation
'''  NUTZBaseQuantity Name="" Dimension="" BaseUnitEnum="" BaseUnit="" BaseUnitSymbol="" Prefix=""
'''  NUTZPhysicalQuantity Name="" Dimension="" BaseUnitEnum="" BaseUnit="" BaseUnitSymbol="" Prefix="c" 
'''  NUTZ derived dimension="Physical[SoundPower_A_Filter]" 
'''  NUTZ derived unit=""
'''  </summary>
Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly
  Inherits PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly
  Implements IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly, IDeepCloneAndDeepCopy
#Region "Constants"
  ''' <summary>
  ''' corresponding enum value of current Unit
  ''' </summary>
  Public Property PresentationUnit As UnitsEnum
    Get
      ' The unit lives in this instance's own settings object. Every constructor creates or
      ' deep-copies the settings, so changing the unit never reaches another instance.
      Return _presentationSettings.ActiveUnit
    End Get
    Set(value As UnitsEnum)
      ' Only units that are keys of the shared dictionary are accepted. Any other value throws
      ' ArgumentException and leaves ActiveUnit unchanged.
      If PresentationUnits.ContainsKey(value) Then
        _presentationSettings.ActiveUnit = value
      Else
        Throw New ArgumentException("Ungültige Einheit.")
      End If
    End Set
  End Property

  ''' <summary>
  ''' Returns the owned settings object itself, not a copy. Changes made through it alter this
  ''' instance's unit, format and name.
  ''' </summary>
  Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPresentationSettingsOfDouble.PresentationSettings
    Get
      Return _presentationSettings
    End Get
  End Property

  Public ReadOnly Property PresentationUnits As System.Collections.ObjectModel.ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPresentationSettingsOfDouble.PresentationUnits
    Get
      Return _presentationUnits
    End Get
  End Property

#End Region 'Constants

#Region "Properties"
  ''' <summary>
  ''' the value (ACTIVE LANGUAGE) that is stored in DB with the selected and fixed unit of Presentationformat 
  ''' </summary>
  Public Property PresentationValue() As Double
    Get
      ' The default indexed property of the base class converts the stored base value into the
      ' active unit.
      Return Me(PresentationUnit)
    End Get
    Set(value As Double)
      ' Always throws MemberAccessException. The value of this readonly variant is fixed when it
      ' is constructed.
      Throw New MemberAccessException
    End Set
  End Property

  ''' <summary>
  ''' the ACTIVE Presentationformat as string (CultureInfo = Currentthread.) that is stored in DB with the selected and fixed Presentationformat
  ''' </summary>
  Public Property PresentationFormat As String Implements IPresentationSettingsOfDouble.PresentationFormat
    Get
      Return _presentationSettings.ActiveFormat
    End Get
    Set(value As String)
      _presentationSettings.ActiveFormat = value
    End Set
  End Property

  Public Property PresentationMinValue As Double Implements IPresentationSettingsOfDouble.PresentationMinValue
    Get
      ' Min, max and step are stored in the base unit and converted on every read. Switching
      ' PresentationUnit changes the returned numbers but not the stored bounds.
      Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
    End Get
    Set(ByVal value As Double)
      ' The value is read in the current PresentationUnit, so set the unit before setting the
      ' bounds.
      _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
    End Set
  End Property

  Public Property PresentationMaxValue As Double Implements IPresentationSettingsOfDouble.PresentationMaxValue
    Get
      Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
    End Get
    Set(ByVal value As Double)
      _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
    End Set
  End Property

  Public Property PresentationIncrement As Double Implements IPresentationSettingsOfDouble.PresentationIncrement
    Get
      Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
    End Get
    Set(ByVal value As Double)
      _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
    End Set
  End Property


  ''' <summary>
  ''' These base-unit accessors skip any conversion and do not depend on PresentationUnit.
  ''' </summary>
  Public Property MinValueInBaseUnit() As Double Implements IPresentationSettingsOfDouble.MinValueInBaseUnit
    Get
      Return _minValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      _minValueInBaseUnit = value
    End Set
  End Property

  Public Property MaxValueInBaseUnit() As Double Implements IPresentationSettingsOfDouble.MaxValueInBaseUnit
    Get
      Return _maxValueInBaseUnit
    End Get
    Set(ByVal value As Double)
      _maxValueInBaseUnit = value
    End Set
  End Property

  Public Property IncrementInBaseUnit() As Double Implements IPresentationSettingsOfDouble.IncrementInBaseUnit
    Get
      Return _incrementInBaseUnit
    End Get
    Set(ByVal value As Double)
      _incrementInBaseUnit = value
    End Set
  End Property

  Public Overrides Function ToString() As String
    ' Uses the active format under the current thread culture. For example, 42.456 with
    ' "######0.##" gives "42.46" and 0 gives "0", followed by a space and the unit symbol.
    Return $"{PresentationValue.ToString(PresentationFormat)} {PresentationUnits.Item(PresentationUnit).UnitSymbol}"
  End Function

#End Region
#Region "Construction and Deserialization"
  Shared Sub New()
    ' Runs once per type, so all instances share the same unit dictionary.
    _presentationUnits = _unitsystem.GetDictionary()
  End Sub

  ''' <summary>
  ''' Constructor for presentation purposes
  ''' </summary>
  Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly)
    MyBase.New(sourceObject)
    ' The settings are deep-copied so the new instance can change its unit or format without
    ' touching the source.
    _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
    _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
    _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
    _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
  End Sub
  ''' <summary>
  ''' Constructor for presentation purposes
  ''' </summary>
  ''' <param name="name">Presentation name</param>
  ''' <param name="minValueInBaseUnit">for presentation sake optional parameter</param>
  ''' <param name="maxValueInBaseUnit">for presentation sake optional parameter</param>
  ''' <param name="incrementInBaseUnit">for presentation sake optional parameter</param>
  Public Sub New(name$, valueInBaseUnit As Double, Optional minValueInBaseUnit#=Double.NegativeInfinity, Optional maxValueInBaseUnit As Double=Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
    MyBase.New(valueInBaseUnit)
    ' New settings start in the base unit with format "######0.##". The defaults of -Infinity,
    ' +Infinity and a step of 1.0 leave the value unbounded.
    _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
    _maxValueInBaseUnit = maxValueInBaseUnit
    _minValueInBaseUnit = minValueInBaseUnit
    _incrementInBaseUnit = incrementInBaseUnit
  End Sub
  ''' <summary>
  ''' Constructor for presentation purposes
  ''' </summary>
  ''' <param name="name">Presentation name</param>
  ''' <param name="minValueInBaseUnit">for presentation sake optional parameter</param>
  ''' <param name="maxValueInBaseUnit">for presentation sake optional parameter</param>
  ''' <param name="incrementInBaseUnit">for presentation sake optional parameter</param>
  Public Sub New(name$, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPower_A_Filter_readonly, Optional minValueInBaseUnit#=Double.NegativeInfinity, Optional maxValueInBaseUnit As Double=Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
    MyBase.New(valueInBaseUnit)
    _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
    _maxValueInBaseUnit = maxValueInBaseUnit
    _minValueInBaseUnit = minValueInBaseUnit
    _incrementInBaseUnit = incrementInBaseUnit
  End Sub

  ''' <summary>
  ''' Constructor for directbinding purposes
  ''' </summary>
  ''' <param name="minValueInPresentationUnit">in PresentationUnit</param>
  ''' <param name="maxValueInPresentationUnit">in PresentationUnit</param>
  ''' <param name="incrementInPresentationUnit">in PresentationUnit</param>
  Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit#, Optional minValueInPresentationUnit#=Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double=Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
    ' Uses the shared overload with an explicit unit because _presentationSettings is not yet
    ' assigned here, and the instance overload reads PresentationUnit from it.
    MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
    If Not presentationSettings Is Nothing Then
      _presentationSettings = presentationSettings.DeepCopy()
      ' These conversions must come after the settings are assigned, because they use the unit
      ' taken from those settings.
      _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
      _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
      _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
    End If
  End Sub

#End Region 'Construction and Deserialization
#Region "PresentationSupportMethods"
  Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
    Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
  End Function
  ''' <summary>
  ''' Only units of SoundPower_A_Filter are allowed, and any other unit throws InvalidCastException.
  ''' A unit that is not a DerivedUnit is treated as the base unit, and the value passes through
  ''' unchanged.
  ''' </summary>
  Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
    Dim tu = PhysicalUnit.GetInstance(presentationUnit)
    If tu.PhysicalQuantitiesEnum=PhysicalQuantities.SoundPower_A_Filter Then
      Dim tu1 = TryCast(tu, DerivedUnit)
      If tu1 IsNot Nothing Then
        Return tu1.ConvertDisplayedToInternal(presentationValue)
      Else
        Return presentationValue
      End If
    Else
      Throw New InvalidCastException
    End If
  End Function

  Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
    Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
  End Function
  ''' <summary>
  ''' Inverse of ConvertPresentationValueToBaseValue, with the same unit rule and the same
  ''' pass-through for units that are not a DerivedUnit.
  ''' </summary>
  Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
    Dim tu = PhysicalUnit.GetInstance(presentationUnit)
    If tu.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPower_A_Filter Then
      Dim tu1 = TryCast(tu, DerivedUnit)
      If tu1 IsNot Nothing Then
        Return tu1.ConvertInternalToDisplayed(baseValue)
      Else
        Return baseValue
      End If
    Else
      Throw New InvalidCastException
    End If
  End Function

#End Region 'PresentationSupportMethods
#Region "PresentationSupportProperties"

  ''' <summary>
  ''' name for Presentationformat which is stored in DB 
  ''' </summary>
  Public ReadOnly Property Name$
    Get
      Return _presentationSettings.Name
    End Get
  End Property

  ''' <summary>
  ''' for situations where the format is defined elsewhere ('if we need locale dependency')
  ''' </summary>
  ''' <param name="format">Examples like "0.##" or "p0" or "##,##0.00V"  or similar</param>
  ''' <returns>String represention of the selected PhysicalQuantity with the actice Presentation unit and format (Format parameter ist not saved in the PhysicalQuantityOfDouble_Presentation_SoundPower_A_Filter class)</returns>
  Public Overloads Function ToString(format$) As String
    ' Formats the value in the active unit without appending a unit symbol, unlike ToString(). The
    ' format is not stored.
    Return Me(_presentationSettings.ActiveUnit).ToString(format)
  End Function

#End Region 'PresentationSupportProperties
#Region "DeepCopy"

  ''' <summary>
  ''' Returns the editable type, built through its copy constructor, so it receives the value, a
  ''' deep copy of the settings, and the bounds.
  ''' </summary>
  Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter
    If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
    Return New PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter(Me)
  End Function

  ''' <summary>
  ''' A Nothing target is ignored. The value, the settings, min, max and step are written.
  ''' </summary>
  Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter)
    If target IsNot Nothing Then
      target._value = _value
      _presentationSettings.DeepCopyInPlace(target._presentationSettings)
      target.MaxValueInBaseUnit = _maxValueInBaseUnit
      target.MinValueInBaseUnit = _minValueInBaseUnit
      target.IncrementInBaseUnit = _incrementInBaseUnit
    End If
  End Sub

  Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
    ' DirectCast throws InvalidCastException for a target of any other type. Nothing passes the
    ' cast and is then ignored.
    Dim typedTarget = DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter)
    DeepCopyInPlace(typedTarget)
  End Sub

#End Region 'DeepCopy

End Class
End Namespace

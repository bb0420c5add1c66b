' Read-only variant of the same quantity. The value and its base-unit handling come from the
' inherited read-only class, while this layer adds settings, and limits and a step kept in base
' units. Every conversion between the active unit and the base unit goes through two pairs of
' private helpers: the shared overloads take the unit explicitly, and the instance overloads use
' PresentationUnit. The value cannot be set through PresentationValue, but the limits, the step,
' the format and the unit stay writable. DeepCopy returns, and DeepCopyInPlace fills, the writable
' class, which lets a read-only quantity become an editable one.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

Namespace PhysicalQuantities

    ''' <summary>
    ''' Represents a physical quantity in read only mode.
    ''' The physical quantity holds a double value in a base unit. 
    ''' The quantity could be displayed in different units (e.g. different temperature scales).
    ''' If the presentation Unit is the base unit or DefaultAndBase, there is not extra effort. Otherwise you have to cast on each access.
    ''' </summary>
    Partial Public Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly
        Inherits PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
        Implements INamed, IDeepCloneAndDeepCopy

#Region "Eigenschaften (nur Lesezugriff)"

#End Region

#Region "Nur Lesezugriff"

#Region "LayerModel, LayerModelForPresentationUnit, LayerModelForPresentationFormat"
        ''' <summary>
        ''' Holds the name, active unit and format. The instance conversion helpers read the active
        ''' unit from here.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble

        ''' <summary>
        ''' Same validation as in the writable class: only keys of PresentationUnits are accepted,
        ''' and any other unit raises ArgumentException.
        ''' </summary>
        Public Property PresentationUnit As Units.UnitsEnum
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As Units.UnitsEnum)
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' Built once per type from the unit system and shared by all instances.
        ''' </summary>
        Protected Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, Units.PhysicalUnit) = _unitsystem.GetDictionary()
        ''' <summary>
        ''' Gibt einen Dictionary mit allen verfügbaren Einheiten für dieses Datenobjekt aus.
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, Units.PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Property PresentationValue As Double
            Get
                ' Reads the base class's default property for the active unit.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Every write throws, so the value of this class cannot be changed through the
                ' presentation layer.
                Throw New MemberAccessException
            End Set
        End Property

        ''' <summary>Format für ToString-Aufruf der Formatierung und Auswertung durch Ansichtsobjekte.</summary>
        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

#End Region

#End Region

#Region "Nur Lesezugriff aber MyBase.ReadOnly = False"
        Public Property PresentationMinValue As Double
            Get
                ' Converts with the active unit in effect at the moment of the call. A unit of
                ' this quantity that is not a DerivedUnit returns the number unchanged, and a unit
                ' of another quantity throws InvalidCastException.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(value As Double)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationMaxValue As Double
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Property PresentationIncrement As Double
            Get
                ' The step is converted in the same way as an absolute value.
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Gives the same output as in the writable class: the value in the active unit with
            ' the active format, a space and the unit symbol.
            Return Me.PresentationValue.ToString(PresentationFormat) & " " & PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "Lesezuriff "
        ''' <summary>
        ''' Eigenschaft MinValue des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Eigenschaft MaxValue des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Eigenschaft Increment des Standardwertes in Basiseinheit.
        ''' </summary>
        ''' <remarks></remarks>
        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

#End Region

#Region "Konstruktor"
        ''' <summary>
        ''' Copy constructor. The base part comes from the source cast to the plain interface, the
        ''' settings from its DeepCopy, and the limits in base units without conversion.
        ''' </summary>
        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly))
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy

            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' All numbers are base-unit values. The settings start with the base unit active and the
        ''' format "######0.##". When only a name and a value are given, the range stays unbounded
        ''' and the step is 1.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            Me._presentationSettings = New PresentationSettingsOfDouble(Me._baseunit.UnitsEnum, name, "######0.##")

            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Same as the constructor above, except that the initial value comes from another
        ''' read-only quantity.
        ''' </summary>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1.0)
            MyBase.New(valueInBaseUnit)
            Me._presentationSettings = New PresentationSettingsOfDouble(Me._baseunit.UnitsEnum, name, "######0.##")

            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1.0)
            ' The shared overload is used with the settings' unit because arguments passed to
            ' MyBase.New cannot refer to the instance.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If presentationSettings Is Nothing Then Exit Sub

            Me._presentationSettings = presentationSettings.DeepCopy
            ' The instance helper reads PresentationUnit from _presentationSettings, so these
            ' conversions must come after the settings are assigned above.
            Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
            Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
            Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
        End Sub

        Private Function ConvertPresentationValueToBaseValue(valueInPresentationUnit As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, valueInPresentationUnit)
        End Function

        ''' <summary>
        ''' The unit must belong to SoundPressureEquivalence_C_Filter or InvalidCastException is
        ''' thrown. A DerivedUnit converts the number with ConvertDisplayedToInternal; any other
        ''' unit of this quantity is treated as the base unit and the number passes through
        ''' unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(unit As UnitsEnum, valueInPresentationUnit As Double) As Double
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)

            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                Dim du = TryCast(u, Units.DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertDisplayedToInternal(valueInPresentationUnit)
                Else
                    Return valueInPresentationUnit
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Inverse of the helper above: a DerivedUnit converts with ConvertInternalToDisplayed,
        ''' another unit of this quantity returns the base value unchanged, and a foreign quantity
        ''' throws InvalidCastException.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(unit As UnitsEnum, baseValue As Double) As Double
            Dim u As Units.PhysicalUnit = Units.PhysicalUnit.GetInstance(unit)

            If u.PhysicalQuantitiesEnum = PhysicalQuantities.SoundPressureEquivalence_C_Filter Then
                Dim du = TryCast(u, Units.DerivedUnit)
                If du IsNot Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException
            End If
        End Function

#End Region

#Region "INamed"
        Public ReadOnly Property Name As String Implements INamed.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        Public Overloads Function ToString(format As String) As String Implements INamed.ToString
            ' Formats the value in the active unit with the caller's format and adds no unit
            ' symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function
#End Region

#Region "IDeepCloneAndDeepCopy"
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly Then Throw New Exception("wrong DeepCopy called")
            ' Returns the writable class built by its copy constructor from this object through
            ' the shared read-only interface, so the copy can be edited.
            Return New PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter(Me)
        End Function

        ''' <summary>
        ''' Copies the base value and the settings into the target's existing settings object.
        ''' The limits and step are copied as well. A target of Nothing is ignored.
        ''' </summary>
        Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter)

            If target Is Nothing Then Exit Sub

            ' The base-unit value is written straight into the target's field instead of going
            ' through a base-class copy.
            target._value = _value
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target._maxValueInBaseUnit = _maxValueInBaseUnit
            target._minValueInBaseUnit = _minValueInBaseUnit
            target._incrementInBaseUnit = _incrementInBaseUnit

        End Sub

        Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            ' CType throws InvalidCastException for a target of any other type. Nothing converts
            ' to Nothing and is then ignored by DeepCopyInPlace.
            Dim t = CType(target, PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter)
            DeepCopyInPlace(t)

        End Sub
#End Region

    End Class

End Namespace

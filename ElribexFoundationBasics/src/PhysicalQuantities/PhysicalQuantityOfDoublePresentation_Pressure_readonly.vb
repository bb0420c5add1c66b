' Wraps a pressure quantity held in the base unit and adds presentation data: an active display
' unit, a name and a number format kept in a PresentationSettingsOfDouble, plus a minimum, maximum
' and increment also stored in the base unit. The limits and increment are converted to and from
' the active unit on every access through the private conversion pairs, so changing
' PresentationUnit changes what they report without touching the stored numbers. The value is read
' through the base type's unit-indexed default property and cannot be written here. The + and -
' operators and DeepCopy return the writable PhysicalQuantityOfDoublePresentation_Pressure
' instead, and DeepCopyInPlace pushes this object's state into an existing instance of that type.
Option Explicit On
Option Strict On

Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units


Namespace PhysicalQuantities

    Partial Public Class PhysicalQuantityOfDoublePresentation_Pressure_readonly
        Inherits PhysicalQuantityOfDouble_Pressure_readonly
        Implements IDeepCloneAndDeepCopy

#Region "Eigenschaften Presentation"
        ''' <summary>
        ''' Die präsenzierte Einheit mit ihren Zusatzdaten (wie z.B. Symbol), 
        ''' diese müssen aber von Name abgerufen werden (PresentationUnit.Item(Name) -&gt; z.B. .item(Degree))
        ''' </summary>
        ''' <value>Die Einheit</value>
        ''' <returns>Die Einheit mit Zusatzdaten</returns>
        ''' <remarks>Verwendung: PresentationUnit.Item(Name)!-&gt; z.B. .item(UnitsEnum.Degree) </remarks>
        Public Property PresentationUnit As UnitsEnum
            Get
                ' The active unit lives in the settings object, which the constructors create anew
                ' or take through DeepCopy instead of keeping the caller's reference.
                Return _presentationSettings.ActiveUnit
            End Get
            Set(value As UnitsEnum)
                ' Only units present in the type's shared unit dictionary are accepted; any other
                ' value throws and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns the live settings object, not a copy, so changes made through it affect this
        ''' instance's unit, format and name.
        ''' </summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>
        ''' The same shared dictionary, filled once by the shared constructor, is returned for every
        ''' instance of this type.
        ''' </summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of Units.UnitsEnum, PhysicalUnit)
            Get
                Return _presentationUnits
            End Get
        End Property

        Public Overloads Property PresentationValue As Double
            Get
                ' The stored base value is not changed by reading; the base type's default
                ' property does the unit lookup for the active unit.
                Return Me(PresentationUnit)
            End Get
            Set(value As Double)
                ' Writing is refused with MemberAccessException; a settable value is available
                ' through the writable type returned by DeepCopy or the operators.
                Throw New MemberAccessException()
            End Set
        End Property

        Public Property PresentationFormat As String
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(value As String)
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>
        ''' Limits and increment are stored in the base unit and converted with the active unit on
        ''' each access, so they stay consistent when PresentationUnit changes; the setters convert
        ''' back before storing, and the same holds for PresentationMaxValue and
        ''' PresentationIncrement below.
        ''' </summary>
        Public Property PresentationMinValue As Double
            Get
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
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>
        ''' Raw access to the stored limits without any conversion; the copy constructor and
        ''' DeepCopyInPlace use these to move state independent of the active unit.
        ''' </summary>
        Public Property MinValueInBaseUnit As Double
            Get
                Return _minValueInBaseUnit
            End Get
            Set(value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        Public Property MaxValueInBaseUnit As Double
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        Public Property IncrementInBaseUnit As Double
            Get
                Return _incrementInBaseUnit
            End Get
            Set(value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property


#End Region

#Region "Methods"
        ''' <summary>
        ''' Ausgabe als Double
        ''' </summary>
        ''' <returns>Ergebnis der Ausgabe</returns>
        Public Overrides Function ToString() As String
            ' With format "######0.##" and a value of 2.5 in the active unit, the number part is
            ' "2.5", followed by a space and the unit's UnitSymbol; the dictionary lookup throws
            ' KeyNotFoundException if the active unit entered the settings without passing the
            ' PresentationUnit check.
            Return PresentationValue.ToString(PresentationFormat) + " " + PresentationUnits(PresentationUnit).UnitSymbol
        End Function


#End Region


#Region "Constructors"
        Shared Sub New()
            ' Runs once per type before first use, so PresentationUnits is ready for the unit
            ' check and the ToString symbol lookup of every instance.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        Public Sub New(sourceObject As IPhysicalQuantityOfDoublePresentation_Pressure_readonly)
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Pressure_readonly))

            ' The settings are taken through DeepCopy instead of sharing the source's reference,
            ' so switching unit or format on the new object is meant to leave the source alone.
            Me._presentationSettings = sourceObject.PresentationSettings.DeepCopy
            Me._maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            Me._minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            Me._incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Standard-Konstruktor für PQ-Objekt. Typischerweise werden diese
        ''' als ein Modul-Objekt definiert!
        ''' Dann wird die Definition im Konstruktor nur einmal durchgeführt!
        ''' </summary>
        ''' <param name="name">Name des PQ-Objekts</param>
        ''' <param name="valueInBaseUnit">Belegungswert im Modul</param>
        ''' <param name="minValueInBaseUnit">Minimalwert des Elements (optional, Defaultwert: Double.NegativeInfinity</param>
        ''' <param name="maxValueInBaseUnit">Maximalwert des Elements (optional, Defaultwert: Double.PositiveInfinity</param>
        ''' <param name="incrementInBaseUnit">Inkrement des Elements (optional, Defaultwert: 1</param>
        Public Sub New(name As String, valueInBaseUnit As Double, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)

            ' valueInBaseUnit is stored as given; this overload performs no unit conversion.
            MyBase.New(valueInBaseUnit)

            ' A new quantity starts in the base unit with the given name and the format
            ' "######0.##", which prints at least one integer digit and up to two decimals, e.g. 3
            ' gives "3" and 2.5 gives "2.5".
            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Standard-Konstruktor für PQ-Objekt. Typischerweise werden diese
        ''' als ein Modul-Objekt definiert!
        ''' Dann wird die Definition im Konstruktor nur einmal durchgeführt!
        ''' </summary>
        ''' <param name="name">Name des PQ-Objekts</param>
        ''' <param name="valueInBaseUnit">Belegungswert im Modul</param>
        ''' <param name="minValueInBaseUnit">Minimalwert des Elements (optional, Defaultwert: Double.NegativeInfinity</param>
        ''' <param name="maxValueInBaseUnit">Maximalwert des Elements (optional, Defaultwert: Double.PositiveInfinity</param>
        ''' <param name="incrementInBaseUnit">Inkrement des Elements (optional, Defaultwert: 1</param>
        Public Sub New(name As String, valueInBaseUnit As IPhysicalQuantityOfDouble_Pressure_readonly, Optional minValueInBaseUnit As Double = Double.NegativeInfinity, Optional maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional incrementInBaseUnit As Double = 1)

            ' Takes the value from another pressure quantity; min, max and increment are still
            ' expected in base units.
            MyBase.New(valueInBaseUnit)

            Me._presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")

            Me._maxValueInBaseUnit = maxValueInBaseUnit
            Me._minValueInBaseUnit = minValueInBaseUnit
            Me._incrementInBaseUnit = incrementInBaseUnit
        End Sub


        ''' <summary>
        ''' Initialisierungskonstruktor mit Presentation-Settings
        ''' </summary>
        ''' <param name="presentationSettings">Wird als Template für Presentation-Settings kopiert</param>
        ''' <param name="valueInPresentationUnit">Belegungswert des Elements</param>
        ''' <param name="minValueInPresentationUnit">Minimalwert des Elements</param>
        ''' <param name="maxValueInPresentationUnit">Maximalwert des Elements</param>
        ''' <param name="incrementInPresentationUnit">Inkrement des Elements</param>
        Public Sub New(presentationSettings As PresentationSettingsOfDouble, valueInPresentationUnit As Double, Optional minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional incrementInPresentationUnit As Double = 1)

            ' The value is converted with the template's active unit through the shared converter,
            ' because the instance settings are not yet assigned at this point of construction.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))

            If presentationSettings IsNot Nothing Then
                Me._presentationSettings = presentationSettings.DeepCopy
                ' Must follow the settings assignment: the instance converter reads
                ' PresentationUnit from _presentationSettings, so the limits and increment are
                ' converted with the copied template's active unit.
                Me._maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                Me._minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                Me._incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub
#End Region


        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Looks up the unit instance and throws InvalidCastException for a unit of another
        ''' quantity. A DerivedUnit converts the displayed number to the internal base value; any
        ''' other pressure unit is treated as the base unit and the number passes through unchanged,
        ''' e.g. 5 stays 5.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)


            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Pressure Then
                Dim d As DerivedUnit = TryCast(pu, DerivedUnit)

                If d IsNot Nothing Then
                    'OK, es kann eine derivedUnit auch aufgrund der Basisklasse sein
                    Return d.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If

            Else
                Throw New InvalidCastException()
            End If

        End Function

        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Same quantity check as the conversion above, in the opposite direction via
        ''' ConvertInternalToDisplayed.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim pu As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)

            If pu.PhysicalQuantitiesEnum = PhysicalQuantities.Pressure Then
                Dim d As DerivedUnit = TryCast(pu, DerivedUnit)

                If d IsNot Nothing Then
                    'OK, es kann eine derivedUnit auch aufgrund der Basisklasse sein
                    Return d.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If

            Else
                Throw New InvalidCastException()
            End If

        End Function

        ''' <summary>
        ''' The name lives in the settings and is copied with them; it cannot be changed through
        ''' this property.
        ''' </summary>
        Public ReadOnly Property Name As String
            Get
                Return _presentationSettings.Name
            End Get
        End Property

#Region "Methods"
        ''' <summary>
        ''' Ausgabe als Double
        ''' </summary>
        ''' <param name="format">Format mit der der Wert zurückgegeben werden soll</param>
        ''' <returns>Ergebnis der Ausgabe</returns>
        Public Overloads Function ToString(format As String) As String
            ' Unlike the parameterless ToString, this formats only the number in the active unit
            ' with the given format and appends no unit symbol.
            Return Me(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region


#Region "Operators"

        Public Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Pressure_readonly,
                                 b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDoublePresentation_Pressure

            ' The result is a new writable quantity copied from a, keeping a's settings and
            ' limits; a itself is not modified.
            Dim erg = New PhysicalQuantityOfDoublePresentation_Pressure(a)

            ' Both operands are stored in the base unit, so their raw values are added without
            ' conversion, e.g. 100000 + 2000 gives 102000, shown afterwards in a's active unit.
            erg._value += b._value

            Return erg
        End Operator


        Public Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Pressure_readonly,
                                 b As PhysicalQuantityOfDouble_Pressure_readonly) As PhysicalQuantityOfDoublePresentation_Pressure

            Dim erg = New PhysicalQuantityOfDoublePresentation_Pressure(a)

            ' Same pattern as +, e.g. 100000 - 2000 leaves 98000 in the base unit.
            erg._value -= b._value

            Return erg
        End Operator
#End Region


#Region "Code generated"
        ''' <summary>
        ''' Returns the writable type built through its constructor from this object, rather than
        ''' handing out this instance.
        ''' </summary>
        Public Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Pressure
            If Not (TypeOf Me Is PhysicalQuantityOfDoublePresentation_Pressure_readonly) Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_Pressure(Me)
        End Function

        ''' <summary>
        ''' Copies into an existing target instead of allocating: a Nothing target is ignored, the
        ''' settings are copied into the target's own settings object rather than replacing its
        ''' reference, and the limits go through the raw base-unit setters so no conversion happens.
        ''' </summary>
        Public Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Pressure)
            If target Is Nothing Then Exit Sub
            target._value = _value
            _presentationSettings.DeepCopyInPlace(target._presentationSettings)
            target.MinValueInBaseUnit = _minValueInBaseUnit
            target.MaxValueInBaseUnit = _maxValueInBaseUnit
            target.IncrementInBaseUnit = _incrementInBaseUnit
        End Sub

        ''' <summary>
        ''' Untyped entry for IDeepCloneAndDeepCopy; CType throws InvalidCastException for an object
        ''' of another type, while Nothing passes through and is ignored by DeepCopyInPlace.
        ''' </summary>
        Protected Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            Dim typedTarget As PhysicalQuantityOfDoublePresentation_Pressure = CType(target, PhysicalQuantityOfDoublePresentation_Pressure)
            DeepCopyInPlace(typedTarget)
        End Sub

#End Region

    End Class



End Namespace

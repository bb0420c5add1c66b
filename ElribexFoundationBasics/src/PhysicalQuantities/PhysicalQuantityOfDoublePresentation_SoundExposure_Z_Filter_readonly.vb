' Wraps a Z-filtered sound exposure quantity with presentation data. That data is a shared table
' of allowed units, a per-instance settings object holding the active unit, format and name, and
' minimum, maximum and increment limits stored in the base unit. Each presentation getter and
' setter converts between the base unit and the active unit through the
' ConvertPresentationValueToBaseValue and ConvertBaseValueToPresentationValue pairs, whose
' instance overloads read PresentationUnit and whose shared overloads take the unit as an
' argument. The displayed value cannot be written, and DeepCopy returns the mutable
' SoundExposure_Z_Filter counterpart.
Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units.DerivedUnit

Namespace PhysicalQuantities
Partial Public Class PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly
    Inherits PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly

    ''' <summary>
    ''' Zugriff auf die bevorzugte Einheit der Darstellung
    ''' </summary>
    ''' <returns>
    ''' <para><see cref="UnitsEnum"/></para>
    ''' </returns>
    ''' <seelaso>PhysicalQuantityOfDouble</seelaso>
    Public Property PresentationUnit As UnitsEnum
        Get
            Return _presentationSettings.ActiveUnit
        End Get
        Set(value As UnitsEnum)
            ' Only units found in the shared table are accepted; any other unit raises
            ' ArgumentException and leaves the active unit unchanged.
            If PresentationUnits.ContainsKey(value) Then
                _presentationSettings.ActiveUnit = value
            Else
                Throw New ArgumentException("Ungültige Einheit.")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Exposes the settings field itself; PresentationUnit, PresentationFormat and Name all read
    ''' through it.
    ''' </summary>
    Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble
        Get
            Return _presentationSettings
        End Get
    End Property
    Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        Get
            Return _presentationUnits
        End Get
    End Property

    ''' <summary>
    ''' Reads the stored value converted into the active unit through the inherited unit-indexed
    ''' default member; assigning always throws MemberAccessException.
    ''' </summary>
    Public Overloads Property PresentationValue As Double
        Get
            Return Me(PresentationUnit)
        End Get
        Set(value As Double)
            Throw New MemberAccessException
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
    ''' The limits stay in the base unit and are converted on each access, so switching
    ''' PresentationUnit changes what these three properties report without altering the stored
    ''' limits.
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
    ''' Unconverted access to the limit fields; DeepCopyInPlace writes a target's limits through
    ''' these setters.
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
    ''' <summary>
    ''' Appends the table's symbol for the active unit, so under the default format "######0.##" a
    ''' displayed 3.5 in a unit with symbol S gives "3.5 S".
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Me.PresentationValue.ToString(Me.PresentationFormat) & " " & Me.PresentationUnits(Me.PresentationUnit).UnitSymbol
    End Function

    ''' <summary>
    ''' Runs once for the type before any instance exists, so the table is filled before
    ''' PresentationUnit validates a unit or ToString looks up a symbol.
    ''' </summary>
    Shared Sub New()
        _presentationUnits = PhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly._unitsystem.GetDictionary
    End Sub

    Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly)
        MyBase.New(sourceObject)
        ' The source's settings are taken through DeepCopy instead of sharing its reference; the
        ' limits below are copied as stored, already in the base unit.
        _presentationSettings = sourceObject.PresentationSettings.DeepCopy
        _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
        _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
        _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
    End Sub

    ''' <summary>
    ''' Value and limits are given in the base unit, which starts active; the format "######0.##"
    ''' shows at most two decimals, so 1234.5 displays as "1234.5" and 0.004 as "0".
    ''' </summary>
    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
        MyBase.New(valueInBaseUnit)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
        MyBase.New(valueInBaseUnit)
        _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
        _maxValueInBaseUnit = maxValueInBaseUnit
        _minValueInBaseUnit = minValueInBaseUnit
        _incrementInBaseUnit = incrementInBaseUnit
    End Sub

    Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInPresentationUnit As Double = 1)
        ' Uses the shared conversion with the settings' unit because instance members are
        ' unavailable before MyBase.New.
        MyBase.New(PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly.ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
        If presentationSettings Is Nothing Then Return
        _presentationSettings = presentationSettings.DeepCopy
        ' The instance overload reads PresentationUnit from the settings stored just above, so
        ' that assignment must come first.
        _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
        _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
        _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
    End Sub

    Private Function ConvertPresentationValueToBaseValue(ByVal presentationValue As Double) As Double
        Return ConvertPresentationValueToBaseValue(Me.PresentationUnit, presentationValue)
    End Function

    ''' <summary>
    ''' Accepts only units of this quantity: a DerivedUnit converts the displayed number, any other
    ''' unit of this quantity returns it unchanged as the base unit, and a unit of another quantity
    ''' raises InvalidCastException.
    ''' </summary>
    Private Shared Function ConvertPresentationValueToBaseValue(ByVal presentationUnit As UnitsEnum, ByVal presentationValue As Double) As Double
        Dim unit = PhysicalUnit.GetInstance(presentationUnit)
        Select Case unit.PhysicalQuantitiesEnum
            Case PhysicalQuantities.SoundExposure_Z_Filter
                Dim dunit2 = TryCast(unit, DerivedUnit)
                If dunit2 IsNot Nothing Then
                    Return dunit2.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Case Else
                Throw New InvalidCastException
        End Select
    End Function

    Private Function ConvertBaseValueToPresentationValue(ByVal baseValue As Double) As Double
        Return ConvertBaseValueToPresentationValue(Me.PresentationUnit, baseValue)
    End Function


    ''' <summary>
    ''' Same three cases as the conversion above, in the opposite direction.
    ''' </summary>
    Private Shared Function ConvertBaseValueToPresentationValue(ByVal presentationUnit As UnitsEnum, ByVal baseValue As Double) As Double
        Dim unit = PhysicalUnit.GetInstance(presentationUnit)
        Select Case unit.PhysicalQuantitiesEnum
            Case PhysicalQuantities.SoundExposure_Z_Filter
                Dim dunit2 = TryCast(unit, DerivedUnit)
                If dunit2 IsNot Nothing Then
                    Return dunit2.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Case Else
                Throw New InvalidCastException
        End Select
    End Function

    Public Overloads ReadOnly Property Name As String
        Get
            Return _presentationSettings.Name
        End Get
    End Property

    Public Overloads Function ToString(ByVal format As String) As String
        ' Formats the value in the active unit with the caller's format and, unlike ToString(),
        ' appends no unit symbol.
        Return Me(_presentationSettings.ActiveUnit).ToString(format)
    End Function

    ''' <summary>
    ''' Only an instance of exactly this type passes the check, so a derived instance raises an
    ''' Exception; the result is a new mutable SoundExposure_Z_Filter built from this one.
    ''' </summary>
    Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter
        If Me.GetType IsNot GetType(PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly) Then Throw New Exception("wrong DeepCopy called")
        Return New PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter(Me)
    End Function

    ''' <summary>
    ''' Ignores a null target; otherwise it copies the stored value, writes the settings into the
    ''' target's existing settings object and sets the three limits through the target's setters.
    ''' </summary>
    Public Overloads Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter)
        If target Is Nothing Then Return
        target._value = Me._value
        Me._presentationSettings.DeepCopyInPlace(target._presentationSettings)
        target.MaxValueInBaseUnit = Me._maxValueInBaseUnit
        target.MinValueInBaseUnit = Me._minValueInBaseUnit
        target.IncrementInBaseUnit = Me._incrementInBaseUnit
    End Sub

    Protected Overloads Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
        ' DirectCast makes a target of another type fail with InvalidCastException, while Nothing
        ' passes through and is ignored.
        DeepCopyInPlace(DirectCast(target, PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter))
    End Sub

    ''' <summary>
    ''' Implements IDeepCloneAndDeepCopy.DeepCopyInPlace and only forwards to the protected method
    ''' above.
    ''' </summary>
    Private Overloads Sub DeepCopyInPlace(target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
        IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
    End Sub
End Class
End Namespace

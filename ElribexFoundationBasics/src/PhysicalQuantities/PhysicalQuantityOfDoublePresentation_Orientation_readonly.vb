' Wraps an orientation quantity with display data: a settings object holding name, active unit and
' number format, plus minimum, maximum and increment limits stored in the base unit. Every
' presentation-side read converts from the base unit into the active unit through the private
' conversion helpers, and every presentation-side write converts back. Changing the unit therefore
' only changes how the stored numbers are shown. The displayed value cannot be written here; the
' operators and DeepCopy return the writable PhysicalQuantityOfDoublePresentation_Orientation
' instead, and the allowed units come from one dictionary filled by the shared constructor.
Option Explicit On
Option Strict On
Option Infer Off

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.Collections.ObjectModel

Namespace PhysicalQuantities
    Public Class PhysicalQuantityOfDoublePresentation_Orientation_readonly
        Inherits PhysicalQuantityOfDouble_Orientation_readonly
        Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly

#Region "public properties"

        ''' <summary>auf der Oberfläche eingestellte Anzeigeeinheit</summary>
        Public Property PresentationUnit As UnitsEnum Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationUnit
            Get
                Return _presentationSettings.ActiveUnit
            End Get
            Set(ByVal value As UnitsEnum)
                ' Only keys of the shared PresentationUnits dictionary are accepted; any other
                ' unit throws ArgumentException and leaves the active unit unchanged.
                If PresentationUnits.ContainsKey(value) Then
                    _presentationSettings.ActiveUnit = value
                Else
                    Throw New ArgumentException("Ungültige Einheit.")
                End If
            End Set
        End Property

        ''' <summary>Mit den Presentationeinstellungen können die wechselbaren Einheiten und Formate gesteuert werden.</summary>
        Public ReadOnly Property PresentationSettings As PresentationSettingsOfDouble Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationSettings
            Get
                Return _presentationSettings
            End Get
        End Property

        ''' <summary>Ermittelt die in der Anzeige verwendb. Einheiten.</summary>
        Public ReadOnly Property PresentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationUnits
            Get
                Return _presentationUnits
            End Get
        End Property

        ''' <summary>Objekt auf Wert in der aktuellen Anzeigeeinheit</summary>
        Public Property PresentationValue As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationValue
            Get
                ' Reads through the inherited Value for the active presentation unit, so the
                ' result follows every change of PresentationUnit.
                Return Value(PresentationUnit)
            End Get
            Set(ByVal value As Double)
                ' Writing the displayed value always throws MemberAccessException; a changeable
                ' value comes from DeepCopy or the operators, which return the writable subclass.
                Throw New MemberAccessException()
            End Set
        End Property

        ''' <summary>Für Wertanzeigen: Formatierung</summary>
        Public Property PresentationFormat As String Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationFormat
            Get
                Return _presentationSettings.ActiveFormat
            End Get
            Set(ByVal value As String)
                ' Stored in the settings object, which ToString() reads again on each call.
                _presentationSettings.ActiveFormat = value
            End Set
        End Property

        ''' <summary>Minimaler Anzeigewert (z.B. für Min-Wert eines Nummerischen Updown)</summary>
        Public Property PresentationMinValue As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationMinValue
            Get
                ' The limit is kept in the base unit and converted on every read with the current
                ' PresentationUnit, so switching the unit changes the number returned here but not
                ' the stored limit.
                Return ConvertBaseValueToPresentationValue(_minValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                ' The given number is read in the current presentation unit; a limit set before a
                ' unit change reads back afterwards as the same limit expressed in the new unit.
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>Maximaler Anzeigewert (z.B. für Max-Wert eines Nummerischen Updown)</summary>
        Public Property PresentationMaxValue As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationMaxValue
            Get
                Return ConvertBaseValueToPresentationValue(_maxValueInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>Increment des Wertes für jeweils 1 Klick bei Mehr/Weniger Buttons bzw. Doppelscroll.</summary>
        Public Property PresentationIncrement As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.PresentationIncrement
            Get
                Return ConvertBaseValueToPresentationValue(_incrementInBaseUnit)
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(value)
            End Set
        End Property

        ''' <summary>Minimaler Anzeigewert (z.B. für Min-Wert eines Nummerischen Updown)</summary>
        Public Property MinValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.MinValueInBaseUnit
            Get
                ' Raw base-unit access without conversion; the Presentation* limit properties read
                ' and write the same field.
                Return _minValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _minValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>Maximaler Anzeigewert (z.B. für Max-Wert eines Nummerischen Updown)</summary>
        Public Property MaxValueInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.MaxValueInBaseUnit
            Get
                Return _maxValueInBaseUnit
            End Get
            Set(ByVal value As Double)
                _maxValueInBaseUnit = value
            End Set
        End Property

        ''' <summary>Increment des Wertes für jeweils 1 Klick bei Mehr/Weniger Buttons bzw. Doppelscroll.</summary>
        Public Property IncrementInBaseUnit As Double Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.IncrementInBaseUnit
            Get
                Return _incrementInBaseUnit
            End Get
            Set(ByVal value As Double)
                _incrementInBaseUnit = value
            End Set
        End Property

        Public Overrides Function ToString() As String
            ' Combines the converted value, the active format and the unit's symbol; with format
            ' "######0.##" a presentation value of 3.14159 gives "3.14", a space and the symbol.
            ' The lookup needs the active unit to be a key of PresentationUnits, and the
            ' PresentationUnit setter only accepts such keys.
            Return PresentationValue.ToString(PresentationFormat) + " " + PresentationUnits(PresentationUnit).UnitSymbol
        End Function

#End Region

#Region "private variables"

        ''' <summary>
        ''' Per-instance settings holding active unit, format and name; the constructors fill it
        ''' with a new object or with a DeepCopy of a source's settings.
        ''' </summary>
        Protected _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by every instance of this class and filled once by the shared constructor; it
        ''' decides which units PresentationUnit accepts.
        ''' </summary>
        Protected Shared _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit)
        ''' <summary>
        ''' Limits and step are held in the base unit; the Presentation* properties convert on each
        ''' access.
        ''' </summary>
        Protected _maxValueInBaseUnit As Double
        Protected _minValueInBaseUnit As Double
        Protected _incrementInBaseUnit As Double

#End Region

#Region "constructors"

        ''' <summary>UnitsSystemInstanz muss als private Member an die Units und Presentationunits statisch zugeweisen werden.</summary>
        Shared Sub New()
            ' Runs once before the class is first used and takes the unit dictionary from
            ' _unitsystem.
            _presentationUnits = _unitsystem.GetDictionary()
        End Sub

        ''' <summary>Konstruktor zur Verwendung mit Basisklassen</summary>
        Public Sub New(ByVal sourceObject As IPhysicalQuantityOfDoublePresentation_Orientation_readonly)
            ' The cast to the base interface selects the base-class constructor taking
            ' IPhysicalQuantityOfDouble_Orientation_readonly, which receives the source's value
            ' part.
            MyBase.New(CType(sourceObject, IPhysicalQuantityOfDouble_Orientation_readonly))
            ' The settings are taken via DeepCopy rather than by reference, so unit or format
            ' changes on the new object are kept apart from the source.
            _presentationSettings = sourceObject.PresentationSettings.DeepCopy()
            _maxValueInBaseUnit = sourceObject.MaxValueInBaseUnit
            _minValueInBaseUnit = sourceObject.MinValueInBaseUnit
            _incrementInBaseUnit = sourceObject.IncrementInBaseUnit
        End Sub

        ''' <summary>Custom constructor, default to MyBase.New(in_value)</summary>
        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As Double, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
            MyBase.New(valueInBaseUnit)
            ' A new quantity starts in the base unit with the given name and a format of at most
            ' two decimals, e.g. 12.5 shows as "12.5" and 0 as "0".
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        Public Sub New(ByVal name As String, ByVal valueInBaseUnit As IPhysicalQuantityOfDouble_Orientation_readonly, Optional ByVal minValueInBaseUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInBaseUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInBaseUnit As Double = 1)
            ' The starting value comes from another quantity instead of a plain number; that
            ' quantity's presentation settings are not taken, new default settings are built
            ' below.
            MyBase.new(valueInBaseUnit)
            _presentationSettings = New PresentationSettingsOfDouble(_baseunit.UnitsEnum, name, "######0.##")
            _maxValueInBaseUnit = maxValueInBaseUnit
            _minValueInBaseUnit = minValueInBaseUnit
            _incrementInBaseUnit = incrementInBaseUnit
        End Sub

        ''' <summary>Konstruktor der die physikalische Größe in der im Konstruktor angegebenen Einheit erzeugt.</summary>
        ''' <param name="presentationSettings">Die presentationSettings legen die jeweilige Anzeigeeinheit fest.</param>
        Public Sub New(ByVal presentationSettings As PresentationSettingsOfDouble, ByVal valueInPresentationUnit As Double, Optional ByVal minValueInPresentationUnit As Double = Double.NegativeInfinity, Optional ByVal maxValueInPresentationUnit As Double = Double.PositiveInfinity, Optional ByVal incrementInPresentationUnit As Double = 1)
            ' The shared conversion overload is needed here because MyBase.New runs before
            ' _presentationSettings is set, so the instance overload, which reads
            ' PresentationUnit, cannot be used yet.
            MyBase.New(ConvertPresentationValueToBaseValue(presentationSettings.ActiveUnit, valueInPresentationUnit))
            If Not presentationSettings Is Nothing Then
                _presentationSettings = presentationSettings.DeepCopy
                ' These conversions must follow the assignment above: the instance overload
                ' converts with PresentationUnit, which is read from _presentationSettings.
                _maxValueInBaseUnit = ConvertPresentationValueToBaseValue(maxValueInPresentationUnit)
                _minValueInBaseUnit = ConvertPresentationValueToBaseValue(minValueInPresentationUnit)
                _incrementInBaseUnit = ConvertPresentationValueToBaseValue(incrementInPresentationUnit)
            End If
        End Sub

#End Region

#Region "private methods"

        Private Function ConvertPresentationValueToBaseValue(presentationValue As Double) As Double
            Return ConvertPresentationValueToBaseValue(PresentationUnit, presentationValue)
        End Function

        ''' <summary>
        ''' Accepts only units whose quantity is Orientation, otherwise InvalidCastException; a
        ''' DerivedUnit converts the displayed number into the base unit, and any other Orientation
        ''' unit is taken as the base unit, passing the value through unchanged.
        ''' </summary>
        Private Shared Function ConvertPresentationValueToBaseValue(presentationUnit As UnitsEnum, presentationValue As Double) As Double
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If Not du Is Nothing Then
                    Return du.ConvertDisplayedToInternal(presentationValue)
                Else
                    Return presentationValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

        ''' <summary>
        ''' Inverse of ConvertPresentationValueToBaseValue with the same unit rules; the getters of
        ''' the limit properties use it.
        ''' </summary>
        Private Function ConvertBaseValueToPresentationValue(baseValue As Double) As Double
            Return ConvertBaseValueToPresentationValue(PresentationUnit, baseValue)
        End Function

        ''' <summary>
        ''' Same unit check as the other shared helper, so an active unit of another quantity
        ''' surfaces as InvalidCastException from the limit getters.
        ''' </summary>
        Private Shared Function ConvertBaseValueToPresentationValue(presentationUnit As UnitsEnum, baseValue As Double) As Double
            Dim u As PhysicalUnit = PhysicalUnit.GetInstance(presentationUnit)
            If u.PhysicalQuantitiesEnum = PhysicalQuantities.Orientation Then
                Dim du As DerivedUnit = TryCast(u, DerivedUnit)
                If Not du Is Nothing Then
                    Return du.ConvertInternalToDisplayed(baseValue)
                Else
                    Return baseValue
                End If
            Else
                Throw New InvalidCastException()
            End If
        End Function

#End Region

#Region "public methods"

        Public ReadOnly Property Name As String Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.Name
            Get
                Return _presentationSettings.Name
            End Get
        End Property

        ''' <summary>Formatierter String-Ausgabewert des Objekts</summary>
        ''' <param name="format">Formatierungs-String (String)</param>
        Public Overloads Function ToString(ByVal format As String) As String
            ' Unlike ToString(), this formats the value in the active unit with the caller's
            ' format and appends no unit symbol.
            Return Value(_presentationSettings.ActiveUnit).ToString(format)
        End Function

#End Region

#Region "operators"

        ''' <summary>
        ''' Adds the base-unit values into a new writable object built from a; a and b stay
        ''' unchanged. Example: stored values 10 and 5 give a result storing 15, shown in a's active
        ''' unit.
        ''' </summary>
        Public Overloads Shared Operator +(a As PhysicalQuantityOfDoublePresentation_Orientation_readonly, b As PhysicalQuantityOfDouble_Orientation_readonly) As PhysicalQuantityOfDoublePresentation_Orientation
            Dim result As New PhysicalQuantityOfDoublePresentation_Orientation(a) 'Arbeitskopie des linken Operanden
            result._value += b._value                                             'der rechte Operand ist in der Basiseinheit bzw. der ersten Einheit der Einheitengruppe gespeichert.
            Return result
        End Operator

        Public Overloads Shared Operator -(a As PhysicalQuantityOfDoublePresentation_Orientation_readonly, b As PhysicalQuantityOfDouble_Orientation_readonly) As PhysicalQuantityOfDoublePresentation_Orientation
            Dim result As New PhysicalQuantityOfDoublePresentation_Orientation(a) 'Arbeitskopie des linken Operanden
            result._value -= b._value                                             'der rechte Operand ist in der Basiseinheit bzw. der ersten Einheit der Einheitengruppe gespeichert.
            Return result
        End Operator

#End Region

#Region "deep copy"

        ''' <summary>
        ''' Returns a writable object built from this one, which is how a caller gets a changeable
        ''' version of a read-only quantity.
        ''' </summary>
        Public Shadows Function DeepCopy() As PhysicalQuantityOfDoublePresentation_Orientation Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.DeepCopy
            If Not TypeOf Me Is PhysicalQuantityOfDoublePresentation_Orientation_readonly Then Throw New Exception("wrong DeepCopy called")
            Return New PhysicalQuantityOfDoublePresentation_Orientation(Me)
        End Function

        Public Shadows Sub DeepCopyInPlace(target As PhysicalQuantityOfDoublePresentation_Orientation) Implements IPhysicalQuantityOfDoublePresentation_Orientation_readonly.DeepCopyInPlace
            ' A Nothing target is ignored. The value, the presentation settings, min, max and
            ' increment are copied.
            If Not (target Is Nothing) Then
                target._value = _value
                ' The settings are copied by the source settings' own DeepCopyInPlace with
                ' target's settings object as destination, so target's _presentationSettings must
                ' not be Nothing.
                _presentationSettings.DeepCopyInPlace(target._presentationSettings)
                target.MaxValueInBaseUnit = _maxValueInBaseUnit
                target.MinValueInBaseUnit = _minValueInBaseUnit
                target.IncrementInBaseUnit = _incrementInBaseUnit
            End If
        End Sub

#Region "explicit implementation of IDeepCopyInPlace "

#Region "like a kind of sort of basic class implementation"

        Protected Shadows Sub IDeepCloneAndDeepCopy_DeepCopyInPlace(target As Object)
            ' CType throws InvalidCastException for an object of another type; a Nothing target
            ' casts to Nothing and is then ignored by DeepCopyInPlace.
            Dim tmp As PhysicalQuantityOfDoublePresentation_Orientation = CType(target, PhysicalQuantityOfDoublePresentation_Orientation)
            DeepCopyInPlace(tmp)
        End Sub

#End Region

#Region "Explicit implementation of the interface"

        ''' <summary>
        ''' Interface calls of IDeepCloneAndDeepCopy.DeepCopyInPlace arrive here and are forwarded
        ''' to the protected helper, so both paths end in the typed DeepCopyInPlace.
        ''' </summary>
        Private Sub IDeepCloneAndDeepCopy_DeepCopyInPlace1(ByVal target As Object) Implements IDeepCloneAndDeepCopy.DeepCopyInPlace
            IDeepCloneAndDeepCopy_DeepCopyInPlace(target)
        End Sub

#End Region

#End Region

#End Region

    End Class

End Namespace

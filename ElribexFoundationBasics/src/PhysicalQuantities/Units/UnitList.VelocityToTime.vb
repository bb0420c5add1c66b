' Each quantity gets a UnitList subclass that exposes a fixed set of PhysicalUnit objects and a
' default unit. Every class keeps its units in Shared fields, so all instances of one list class
' hand out the same unit objects. The shared constructor adds the base unit first, then any
' further units, and wraps the list once in a ReadOnlyCollection. Callers read that collection
' through Units and the base unit through DefaultUnit. Most lists hold a single unit; the
' temperature list holds two and the time list three.
Namespace PhysicalQuantities.Units


    Public Class UnitList_Velocity_MeterproSekunde
        Inherits UnitList

        ''' <summary>
        ''' Shared field initializers run before the Shared Sub New body, so this instance already
        ''' exists when the constructor adds it to _units.
        ''' </summary>
        Private Shared _baseunit As New Velocity_MeterproSekunde

        ''' <summary>
        ''' Backing list that is filled only inside the shared constructor; outside code reaches it
        ''' only through the read-only wrapper.
        ''' </summary>
        Private Shared _units As New List(Of PhysicalUnit)

        ''' <summary>
        ''' ReadOnlyCollection is a view over _units, not a copy, so callers cannot add or remove
        ''' through it. Because nothing is added after the constructor, the contents stay fixed.
        ''' </summary>
        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            ' The base unit goes in first, so Units(0) is the very object DefaultUnit returns.
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                ' Hands out the shared instance rather than a new one, so every caller gets the
                ' same object.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                ' Every instance of this class returns the same wrapper with Count = 1.
                Return _unitsreadonly
            End Get
        End Property

    End Class


    Public Class UnitList_RainfallRate_MeterproSekunde
        Inherits UnitList

        ''' <summary>
        ''' This single instance serves both as the default and as the only entry in Units.
        ''' </summary>
        Private Shared _baseunit As New RainfallRate_MillimeterproStunde

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            ' Index 0 and DefaultUnit refer to the same object, as in every list here.
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Soundpressureequivalence_A_Filter_Pascal
        Inherits UnitList

        ''' <summary>
        ''' Shared across all instances, so equality checks by reference against DefaultUnit succeed
        ''' for Units(0).
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalence_A_Filter_Pascal

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            ' The wrapper is built after the only Add, giving a one-element collection.
            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Soundpressureequivalence_C_Filter_Pascal
        Inherits UnitList

        ''' <summary>
        ''' Only unit for this list; DefaultUnit and Units(0) coincide.
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalence_C_Filter_Pascal

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Soundpressureequivalence_Z_Filter_Pascal
        Inherits UnitList

        ''' <summary>
        ''' Same single-unit layout as the other sound pressure lists: one shared instance, Count =
        ''' 1.
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalence_Z_Filter_Pascal

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class


    Public Class UnitList_Soundpressureequivalencelevel_A_Filter_Decibel
        Inherits UnitList

        ''' <summary>
        ''' Single shared unit, which is both the default and the only entry.
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalencelevel_A_Filter_Decibel

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Soundpressureequivalencelevel_C_Filter_Decibel
        Inherits UnitList

        ''' <summary>
        ''' Single shared unit, which is both the default and the only entry.
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalencelevel_C_Filter_Decibel

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Soundpressureequivalencelevel_Z_Filter_Decibel
        Inherits UnitList

        ''' <summary>
        ''' Single shared unit, which is both the default and the only entry.
        ''' </summary>
        Private Shared _baseunit As New Soundpressureequivalencelevel_Z_Filter_Decibel

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class


    Public Class UnitList_Temperature_K
        Inherits UnitList

        ''' <summary>
        ''' Temperature_K is the default, and it must be added before Temperature_C so that it sits
        ''' at index 0.
        ''' </summary>
        Private Shared _baseunit As New Temperature_K

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            ' Temperature_C is created inline and is reachable only through Units(1); there is no
            ' separate field for it.
            _units.Add(New Temperature_C)

            ' Wrapping happens after both Adds, so Units.Count is 2: Temperature_K at 0 and
            ' Temperature_C at 1.
            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                ' Returns the Kelvin instance even though Celsius is also listed; callers wanting
                ' Celsius must pick it out of Units.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                Return _unitsreadonly
            End Get
        End Property

    End Class

    Public Class UnitList_Time_Sekunden
        Inherits UnitList

        ''' <summary>
        ''' Time_Sekunden is the default and goes in first, giving it index 0.
        ''' </summary>
        Private Shared _baseunit As New Time_Sekunden

        Private Shared _units As New List(Of PhysicalUnit)

        Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

        Shared Sub New()
            _units.Add(_baseunit)

            ' Add order fixes the indices: Time_Millisekunden lands at 1 and Time_Mikrosekunden at
            ' 2. Reordering these lines changes what index-based callers receive.
            _units.Add(New Time_Millisekunden)
            _units.Add(New Time_Mikrosekunden)

            ' Built after all three Adds, so Units.Count is 3.
            _unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
        End Sub

        Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
            Get
                ' Always returns the seconds instance, never one of the smaller units.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
            Get
                ' Callers get the same fixed three-element wrapper each time; it cannot be
                ' modified through this property.
                Return _unitsreadonly
            End Get
        End Property

    End Class

End Namespace

' Declares one UnitList subclass per physical quantity, each holding a fixed, shared catalogue of
' PhysicalUnit instances for that quantity. Every class follows the same pattern. Shared field
' initializers create the base unit and an empty list. The shared constructor then appends the
' base unit first and any further units after it, and finally wraps the list in a
' ReadOnlyCollection. DefaultUnit returns that base unit instance and Units returns the read-only
' wrapper, so every instance of a given list class exposes the same objects. Each catalogue is
' built once per class, on first use, and nothing here changes it afterwards.
Imports Elribex.Foundation.Basics.PhysicalQuantities
Namespace PhysicalQuantities.Units

#Region " Length "
	''' <summary>
	''' Einheit: Meter
	''' </summary>
	Public Class UnitList_Length_Meter
		Inherits UnitList
		''' <summary>
		''' Created by its field initializer, which runs before the Shared Sub New body, so the
		''' constructor can add it without a null check. It is the same object later returned by
		''' DefaultUnit.
		''' </summary>
		Private Shared _baseunit As New Length_Meter

		''' <summary>
		''' Private backing list; only the shared constructor appends to it. The ReadOnlyCollection
		''' built from it wraps the list rather than copying it, so any later Add here would show
		''' through Units.
		''' </summary>
		Private Shared _units As New List(Of PhysicalUnit)
		''' <summary>
		''' Remains Nothing until the last line of the shared constructor assigns it, and Units
		''' returns this field.
		''' </summary>
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Runs once per type, before the first access to a shared member or the first instance is
		''' created. The base unit is added first so it sits at index 0 of Units. Afterwards the
		''' list holds six entries in the order added: Meter, Kilometer, Zentimeter, Millimeter,
		''' Mikrometer, Nanometer.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Length_Kilometer)
			_units.Add(New Length_Zentimeter)
			_units.Add(New Length_Millimeter)
			_units.Add(New Length_Mikrometer)
			_units.Add(New Length_Nanometer)
			' The wrapper is built only after every Add, so it is never exposed before the list is
			' complete; callers cannot add or remove through it.
			_unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
		End Sub

		''' <summary>
		''' Returns the instance stored at Units(0), so comparing an item from Units by reference to
		''' DefaultUnit identifies the base unit.
		''' </summary>
		Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
			Get
				Return _baseunit
			End Get
		End Property

		''' <summary>
		''' Every call, on every instance of this class, returns the same shared wrapper object; no
		''' new collection is allocated per call.
		''' </summary>
		Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
			Get
				Return _unitsreadonly
			End Get
		End Property

	End Class
#End Region

#Region " Fläche "
	''' <summary>
	''' Einheit: Quadratmeter
	''' </summary>
	Public Class UnitList_Area_Quadratmeter
		Inherits UnitList
		''' <summary>
		''' Follows the same shared-initializer order as the length list: this instance exists
		''' before the shared constructor body runs.
		''' </summary>
		Private Shared _baseunit As New Area_Quadratmeter

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Builds a two-entry list, with the Quadratmeter base at index 0 and Area_Quadratkilometer
		''' at index 1.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Area_Quadratkilometer)
			_unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
		End Sub

		''' <summary>
		''' Always the Quadratmeter instance created at type initialization, never the
		''' Quadratkilometer entry.
		''' </summary>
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

#End Region
#Region " Masse "
	''' <summary>
	''' Einheit: Kilogramm
	''' </summary>
	Public Class UnitList_Mass_Kilogramm
		Inherits UnitList
		''' <summary>
		''' The base unit is the Kilogramm instance, not Gramm, so DefaultUnit reports kilograms.
		''' </summary>
		Private Shared _baseunit As New Mass_Kilogramm

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Four units in fixed order: Kilogramm at index 0, then Gramm, Milligramm and Mikrogramm
		''' at indices 1 to 3. Each derived unit is a fresh instance referenced only by this list.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Mass_Gramm)
			_units.Add(New Mass_Milligramm)
			_units.Add(New Mass_Mikrogramm)
			_unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
		End Sub

		Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
			Get
				Return _baseunit
			End Get
		End Property

		''' <summary>
		''' Returns the four-entry wrapper; its order matches the Add calls in the shared
		''' constructor.
		''' </summary>
		Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
			Get
				Return _unitsreadonly
			End Get
		End Property

	End Class
#End Region

#Region " dimensionslos "
	''' <summary>
	''' Einheit: Zahl
	''' </summary>
	Public Class UnitList_Number_
		Inherits UnitList
		''' <summary>
		''' The only unit this list will ever contain.
		''' </summary>
		Private Shared _baseunit As New Number_

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Only the base unit is added, so Units.Count is 1 and Units(0) is the same object as
		''' DefaultUnit.
		''' </summary>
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

	''' <summary>
	''' Einheit: %
	''' </summary>
	Public Class UnitList_Percent_
		Inherits UnitList
		''' <summary>
		''' Percent_ instance used both as DefaultUnit and as the first entry of Units.
		''' </summary>
		Private Shared _baseunit As New Percent_

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Two units: the Percent_ base at index 0 and a Percent_Gramm instance at index 1.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Percent_Gramm)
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

	''' <summary>
	''' Einheit: relative Feuchte
	''' </summary>
	Public Class UnitList_Relativehumidity_
		Inherits UnitList
		''' <summary>
		''' Base unit for relative humidity; the percent variant is added after it in the shared
		''' constructor.
		''' </summary>
		Private Shared _baseunit As New Relativehumidity_

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Two units: Relativehumidity_ at index 0 and Relativehumidity_Percent at index 1.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Relativehumidity_Percent)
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

#End Region

#Region " Winkel "
	''' <summary>
	''' Einheit: Radiant
	''' </summary>
	Public Class UnitList_Orientation_radiant
		Inherits UnitList
		''' <summary>
		''' The radiant instance is the base, so DefaultUnit reports radiant, not degrees.
		''' </summary>
		Private Shared _baseunit As New Orientation_radiant

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Radiant at index 0, followed by Orientation_Degree at index 1.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Orientation_Degree)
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
#End Region

#Region " Leistung "
	''' <summary>
	''' Einheit: Watt
	''' </summary>
	Public Class UnitList_Power_Watt
		Inherits UnitList
		''' <summary>
		''' Watt is the base unit; the kilo and milli variants follow it.
		''' </summary>
		Private Shared _baseunit As New Power_Watt

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Three units in fixed order: Watt at index 0, then Kilowatt and Milliwatt.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Power_Kilowatt)
			_units.Add(New Power_Milliwatt)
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

#End Region

#Region " Pegel "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Loglevel_Decibel
		Inherits UnitList
		''' <summary>
		''' Sole unit of the level list; nothing else is added in the shared constructor.
		''' </summary>
		Private Shared _baseunit As New Loglevel_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Single-entry list, so Units.Count is 1.
		''' </summary>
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

#End Region

#Region " Pegelzuschlag "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Loglevelbonus_Decibel
		Inherits UnitList
		''' <summary>
		''' A distinct base unit type from the level list above, even though both summaries name
		''' decibel; the two lists share no unit instance.
		''' </summary>
		Private Shared _baseunit As New Loglevelbonus_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Only the bonus decibel unit is added, so this list also has exactly one entry.
		''' </summary>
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

#End Region

#Region " Druck "
	''' <summary>
	''' Einheit: Pascal
	''' </summary>
	Public Class UnitList_Pressure_Pascal
		Inherits UnitList
		''' <summary>
		''' Pascal is the base unit, and the kilo and milli variants follow it.
		''' </summary>
		Private Shared _baseunit As New Pressure_Pascal

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Three units: Pascal at index 0, then Kilopascal and Millipascal.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_units.Add(New Pressure_Kilopascal)
			_units.Add(New Pressure_Millipascal)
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

#End Region

#Region " Schallenergiepegel in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundenergylevel_A_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' This is the first of three parallel lists that differ only by the A, C or Z in their
		''' type names. Each has its own base unit type, so units from the three lists are separate
		''' objects of separate types.
		''' </summary>
		Private Shared _baseunit As New Soundenergylevel_A_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Adds just the A-weighted decibel unit, giving one entry.
		''' </summary>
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

#End Region

#Region " Schallenergiepegel in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundenergylevel_C_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' The C-weighted counterpart of the list above, with its own base unit type.
		''' </summary>
		Private Shared _baseunit As New Soundenergylevel_C_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Single entry, so Units(0) and DefaultUnit refer to the same object.
		''' </summary>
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

#End Region

#Region " Schallenergiepegel in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundenergylevel_Z_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' The Z-weighted counterpart, completing the A, C and Z set for this level quantity.
		''' </summary>
		Private Shared _baseunit As New Soundenergylevel_Z_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Adds only the Z-weighted base unit.
		''' </summary>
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

#End Region

#Region " Schallenergie in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Joule
	''' </summary>
	Public Class UnitList_Soundenergy_A_Filter_Joul
		Inherits UnitList
		''' <summary>
		''' Joule-based energy unit for the A-weighted list, named with the Joul spelling used by
		''' its type.
		''' </summary>
		Private Shared _baseunit As New Soundenergy_A_Filter_Joul

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' One entry only; no scaled joule variants are added.
		''' </summary>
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

#End Region

#Region " Schallenergie in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Joule
	''' </summary>
	Public Class UnitList_Soundenergy_C_Filter_Joul
		Inherits UnitList
		''' <summary>
		''' C-weighted joule base unit, distinct from the A and Z energy units.
		''' </summary>
		Private Shared _baseunit As New Soundenergy_C_Filter_Joul

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Holds a single unit, so Units.Count is 1.
		''' </summary>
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

#End Region

#Region " Schallenergie in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Joule
	''' </summary>
	Public Class UnitList_Soundenergy_Z_Filter_Joul
		Inherits UnitList
		''' <summary>
		''' Z-weighted joule base unit and the only member of its list.
		''' </summary>
		Private Shared _baseunit As New Soundenergy_Z_Filter_Joul

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Same single-entry construction as the A and C energy lists.
		''' </summary>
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

#End Region

#Region " Schallexpositionspegel in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundexposurelevel_A_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' A-weighted decibel base for the exposure-level list; it is a different type from the
		''' energy-level and power-level decibel units.
		''' </summary>
		Private Shared _baseunit As New Soundexposurelevel_A_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Only this one unit is added.
		''' </summary>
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

#End Region

#Region " Schallexpositionspegel in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundexposurelevel_C_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' C-weighted exposure-level base unit.
		''' </summary>
		Private Shared _baseunit As New Soundexposurelevel_C_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Single-entry list built in the same order: add the base unit, then wrap.
		''' </summary>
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

#End Region

#Region " Schallexpositionspegel in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundexposurelevel_Z_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' Z-weighted exposure-level base unit.
		''' </summary>
		Private Shared _baseunit As New Soundexposurelevel_Z_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' One unit, wrapped read-only after it is added.
		''' </summary>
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

#End Region

#Region " Schallexposition in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Pascal² Sekunde
	''' </summary>
	Public Class UnitList_Soundexposure_A_Filter_PascalquadratSekunde
		Inherits UnitList
		''' <summary>
		''' Pascal² Sekunde base unit for the A-weighted exposure list.
		''' </summary>
		Private Shared _baseunit As New Soundexposure_A_Filter_PascalquadratSekunde

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Adds only the A-weighted Pascal² Sekunde unit.
		''' </summary>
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

#End Region

#Region " Schallexposition in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Pascal² Sekunde
	''' </summary>
	Public Class UnitList_Soundexposure_C_Filter_PascalquadratSekunde
		Inherits UnitList
		''' <summary>
		''' C-weighted Pascal² Sekunde unit, which has its own type separate from the A and Z
		''' variants.
		''' </summary>
		Private Shared _baseunit As New Soundexposure_C_Filter_PascalquadratSekunde

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Single entry; DefaultUnit and Units(0) are the same instance.
		''' </summary>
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

#End Region

#Region " Schallexposition in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Pascal² Sekunde
	''' </summary>
	Public Class UnitList_Soundexposure_Z_Filter_PascalquadratSekunde
		Inherits UnitList
		''' <summary>
		''' Z-weighted Pascal² Sekunde base unit.
		''' </summary>
		Private Shared _baseunit As New Soundexposure_Z_Filter_PascalquadratSekunde

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Only the base unit is added, so the list has one entry.
		''' </summary>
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

#End Region

#Region " Schalleistungspegel in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundpowerlevel_A_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' A-weighted decibel base for the power-level list.
		''' </summary>
		Private Shared _baseunit As New Soundpowerlevel_A_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Adds a single unit and then wraps the list.
		''' </summary>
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

#End Region

#Region " Schalleistungspegel in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundpowerlevel_C_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' C-weighted power-level decibel unit.
		''' </summary>
		Private Shared _baseunit As New Soundpowerlevel_C_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' One entry only, added before the wrapper is created.
		''' </summary>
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

#End Region

#Region " Schalleistungspegel in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Dezibel
	''' </summary>
	Public Class UnitList_Soundpowerlevel_Z_Filter_Decibel
		Inherits UnitList
		''' <summary>
		''' Z-weighted power-level decibel unit, completing the A, C and Z set for power level.
		''' </summary>
		Private Shared _baseunit As New Soundpowerlevel_Z_Filter_Decibel

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Single-entry construction, matching the A and C power-level lists.
		''' </summary>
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

#End Region

#Region " Schalleistung in der Frequenzbewertung (A) "
	''' <summary>
	''' Einheit: Watt
	''' </summary>
	Public Class UnitList_Soundpower_A_Filter_Watt
		Inherits UnitList
		''' <summary>
		''' A-weighted watt unit, a different type from Power_Watt in the power list above, so the
		''' two lists share no instance.
		''' </summary>
		Private Shared _baseunit As New Soundpower_A_Filter_Watt

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Only the A-weighted watt unit is added; no kilo or milli variants as in the power list.
		''' </summary>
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

#End Region

#Region " Schalleistung in der Frequenzbewertung (C) "
	''' <summary>
	''' Einheit: Watt
	''' </summary>
	Public Class UnitList_Soundpower_C_Filter_Watt
		Inherits UnitList
		''' <summary>
		''' C-weighted watt base unit.
		''' </summary>
		Private Shared _baseunit As New Soundpower_C_Filter_Watt

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Holds one unit, so Units.Count is 1.
		''' </summary>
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

#End Region

#Region " Schalleistung in der Frequenzbewertung (Z) "
	''' <summary>
	''' Einheit: Watt
	''' </summary>
	Public Class UnitList_Soundpower_Z_Filter_Watt
		Inherits UnitList
		''' <summary>
		''' Z-weighted watt base unit and the only entry of the last list in the file.
		''' </summary>
		Private Shared _baseunit As New Soundpower_Z_Filter_Watt

		Private Shared _units As New List(Of PhysicalUnit)
		Private Shared _unitsreadonly As ObjectModel.ReadOnlyCollection(Of PhysicalUnit)

		''' <summary>
		''' Adds the base unit and wraps the list, so the list has exactly one unit.
		''' </summary>
		Shared Sub New()
			_units.Add(_baseunit)
			_unitsreadonly = New ObjectModel.ReadOnlyCollection(Of PhysicalUnit)(_units)
		End Sub

		Public Overrides ReadOnly Property DefaultUnit As PhysicalUnit
			Get
				Return _baseunit
			End Get
		End Property

		''' <summary>
		''' Returns the shared one-entry wrapper built once in the shared constructor.
		''' </summary>
		Public Overrides ReadOnly Property Units As System.Collections.ObjectModel.ReadOnlyCollection(Of PhysicalUnit)
			Get
				Return _unitsreadonly
			End Get
		End Property

	End Class

#End Region

End Namespace

Option Explicit On 
Option Strict On
Option Infer Off

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units
Imports System.ComponentModel.DataAnnotations
Imports Elribex.Foundation.Basics.PhysicalQuantities

Namespace PhysicalQuantities.Units


    ''' <summary>
    ''' Unit system for A-weighted sound energy. Every member lives in shared fields, so all
    ''' instances of this class report the same base unit and the same list collection.
    ''' </summary>
    Public Class UnitsOfSoundEnergy_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Filled once by the shared constructor and never reassigned afterwards. The instance
        ''' property BaseUnit only reads it.
        ''' </summary>
        Private Shared _baseunit As Soundenergy_A_Filter_Joul
        ''' <summary>
        ''' Private backing list. Only the shared constructor adds to it, and outside code reaches
        ''' it only through the wrapper in _listsreadonly.
        ''' </summary>
        Private Shared _lists As List(Of UnitList)
        ''' <summary>
        ''' This wrapper is handed out by UnitLists. It is created after _lists exists, because
        ''' ReadOnlyCollection's constructor throws ArgumentNullException when given Nothing.
        ''' </summary>
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' Runs once per type, before the first access to any shared member. If any step here
        ''' throws, the runtime raises TypeInitializationException, and every later use of this
        ''' class fails the same way.
        ''' </summary>
        Shared Sub New()
            ' The list must exist before the Add call below. Without this assignment _lists is
            ' Nothing, Add throws NullReferenceException, and type initialization fails.
            _lists = New List(Of UnitList)

            ' Declared as the general UnitList type, so DefaultUnit is read through UnitList's own
            ' declaration. Under Option Strict On the narrowing to the concrete unit class must
            ' then be written as an explicit CType.
            Dim _ul As UnitList

            ' This line picks which units the system offers. Any exception from the list's
            ' constructor surfaces to callers as TypeInitializationException.
            _ul = New UnitList_Soundenergy_A_Filter_Joul
            ' The base unit is the default unit of the single unit list. CType throws
            ' InvalidCastException if that default unit is not a Soundenergy_A_Filter_Joul, which
            ' aborts type initialization.
            _baseunit = CType(_ul.DefaultUnit, Soundenergy_A_Filter_Joul)
            ' This must run before the read-only wrapper is built below, so the wrapper starts
            ' with one entry.
            _lists.Add(_ul)

            ' ReadOnlyCollection wraps _lists without copying it. Callers cannot add entries
            ' through UnitLists, but anything added to _lists later would still show through the
            ' wrapper.
            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        ''' <summary>
        ''' Returning the narrowly typed field as BaseUnit compiles under Option Strict On only
        ''' because Soundenergy_A_Filter_Joul widens to BaseUnit. No cast happens at run time here.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the shared default unit instance rather than a new object, so reference
                ' comparisons against it hold across calls.
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Callers can enumerate and index the one entry. The IList mutators of ReadOnlyCollection
        ''' throw NotSupportedException.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' The same wrapper instance is handed to every caller. Its only entry is the list
                ' added in the shared constructor.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted counterpart of UnitsOfSoundEnergy_A_Filter. Its shared constructor requires the
    ''' list's default unit to be a Soundenergy_C_Filter_Joul.
    ''' </summary>
    Public Class UnitsOfSoundEnergy_C_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' These fields are separate from the fields of the same name in the A-weighted class. Each
        ''' class has its own shared storage, so the weightings never share a base unit or a list.
        ''' </summary>
        Private Shared _baseunit As Soundenergy_C_Filter_Joul
        ''' <summary>
        ''' After the shared constructor finishes, this holds one entry: the C-weighted sound energy
        ''' list.
        ''' </summary>
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' The runtime runs this once, on first use of the type, and other threads wait until it
        ''' finishes. The steps go in order: create the list, cast the default unit, add it, then
        ''' wrap it.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' The concrete list type chosen here decides which object DefaultUnit returns for the
            ' cast on the next line.
            _ul = New UnitList_Soundenergy_C_Filter_Joul
            ' CType passes Nothing through without throwing. If DefaultUnit returned Nothing,
            ' _baseunit would be Nothing and BaseUnit would return Nothing.
            _baseunit = CType(_ul.DefaultUnit, Soundenergy_C_Filter_Joul)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the object the shared constructor stored, so repeated calls compare
                ' equal by reference.
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Instances are cheap to create: this getter allocates nothing and returns the wrapper
        ''' built once per type.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted counterpart of UnitsOfSoundEnergy_A_Filter. Its shared constructor requires the
    ''' list's default unit to be a Soundenergy_Z_Filter_Joul.
    ''' </summary>
    Public Class UnitsOfSoundEnergy_Z_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Typed as the Z-weighted joule unit so that BaseUnit can return it with only a widening
        ''' conversion and no second cast.
        ''' </summary>
        Private Shared _baseunit As Soundenergy_Z_Filter_Joul
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' If this constructor throws, including the InvalidCastException from the cast, the type
        ''' stays failed for the rest of the application domain. Later accesses rethrow
        ''' TypeInitializationException instead of retrying.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' The unit list is created only here. This class keeps no reference to it except the
            ' entry in _lists.
            _ul = New UnitList_Soundenergy_Z_Filter_Joul
            _baseunit = CType(_ul.DefaultUnit, Soundenergy_Z_Filter_Joul)
            _lists.Add(_ul)

            ' The wrapper reflects _lists directly, so it contains the Z-weighted list added on
            ' the previous line.
            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Same one-list layout as the sound energy systems. Here the cast requires a
    ''' Soundexposurelevel_A_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundExposureLevel_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the decibel unit of the A-weighted exposure level system. The cast in the shared
        ''' constructor fixes this type.
        ''' </summary>
        Private Shared _baseunit As Soundexposurelevel_A_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' Runs before the first instance is created or any shared member is read, so BaseUnit and
        ''' UnitLists never see uninitialized fields on a type that initialized successfully.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundexposurelevel_A_Filter_Decibel
            ' The cast succeeds for Soundexposurelevel_A_Filter_Decibel or any class derived from
            ' it. Any other default unit throws InvalidCastException here.
            _baseunit = CType(_ul.DefaultUnit, Soundexposurelevel_A_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the cached decibel unit. No new unit object is created per call.
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' The returned collection has Count 1 and its item 0 is the exposure level list.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted exposure level system built like the A-weighted one. Its cast requires a
    ''' Soundexposurelevel_C_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundExposureLevel_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundexposurelevel_C_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' This class has its own copy of these steps. A change made in one weighting's constructor
        ''' has no effect on the others.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundexposurelevel_C_Filter_Decibel
            ' A failure here is reported on first use of UnitsOfSoundExposureLevel_C_Filter only.
            ' The A- and Z-weighted classes initialize independently.
            _baseunit = CType(_ul.DefaultUnit, Soundexposurelevel_C_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Widening from Soundexposurelevel_C_Filter_Decibel to BaseUnit is implicit, which
                ' Option Strict On allows.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted exposure level system. Its cast requires a Soundexposurelevel_Z_Filter_Decibel
    ''' default unit.
    ''' </summary>
    Public Class UnitsOfSoundExposureLevel_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundexposurelevel_Z_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        ''' <summary>
        ''' Assigned only once, after the list is added. UnitLists returns this same instance to
        ''' every caller.
        ''' </summary>
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Swapping in a different list class here also requires its DefaultUnit to match the
            ' type in the cast below, or initialization fails.
            _ul = New UnitList_Soundexposurelevel_Z_Filter_Decibel
            _baseunit = CType(_ul.DefaultUnit, Soundexposurelevel_Z_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Like the other systems, this exposes the default unit of its single list as the
                ' base unit.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' Holding this collection does not allow adding lists. Code that needs another
                ' list must add it to _lists inside this class.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Sound exposure system with one unit list. The cast requires the default unit to be a
    ''' Soundexposure_A_Filter_PascalquadratSekunde.
    ''' </summary>
    Public Class UnitsOfSoundExposure_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' The field type matches the cast on the default unit of the pascal-squared-second list.
        ''' </summary>
        Private Shared _baseunit As Soundexposure_A_Filter_PascalquadratSekunde
        ''' <summary>
        ''' Starts empty in the shared constructor and receives one list.
        ''' </summary>
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Constructs the A-weighted sound exposure unit list. Its DefaultUnit feeds the base
            ' unit.
            _ul = New UnitList_Soundexposure_A_Filter_PascalquadratSekunde
            ' The result is kept in a field typed as the concrete unit, so later reads need no
            ' cast.
            _baseunit = CType(_ul.DefaultUnit, Soundexposure_A_Filter_PascalquadratSekunde)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the same Soundexposure_A_Filter_PascalquadratSekunde instance that the
                ' list reported as its default at initialization.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted sound exposure system. Its cast requires a
    ''' Soundexposure_C_Filter_PascalquadratSekunde default unit.
    ''' </summary>
    Public Class UnitsOfSoundExposure_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundexposure_C_Filter_PascalquadratSekunde
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' Same four steps as the other systems: create, cast, add, wrap. An exception in any step
        ''' leaves every shared field after it unset.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundexposure_C_Filter_PascalquadratSekunde
            ' Reads DefaultUnit once. The field keeps this object even if the list later reports a
            ' different default.
            _baseunit = CType(_ul.DefaultUnit, Soundexposure_C_Filter_PascalquadratSekunde)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' Returns the wrapper over _lists, which holds the one C-weighted exposure list.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted sound exposure system. Its cast requires a
    ''' Soundexposure_Z_Filter_PascalquadratSekunde default unit.
    ''' </summary>
    Public Class UnitsOfSoundExposure_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundexposure_Z_Filter_PascalquadratSekunde
        Private Shared _lists As List(Of UnitList)
        ''' <summary>
        ''' Set last in the shared constructor. If an earlier step throws, this is never assigned.
        ''' </summary>
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundexposure_Z_Filter_PascalquadratSekunde
            ' InvalidCastException from this line aborts initialization before the list is added.
            _baseunit = CType(_ul.DefaultUnit, Soundexposure_Z_Filter_PascalquadratSekunde)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Widens the stored Z-weighted unit to BaseUnit for callers of the abstract
                ' UnitSystem member.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Sound power level system with one unit list. The cast requires a
    ''' Soundpowerlevel_A_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundPowerLevel_A_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpowerlevel_A_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        ''' <summary>
        ''' This read-only view wraps the one-entry list of decibel units for A-weighted sound power
        ''' level.
        ''' </summary>
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Creates the A-weighted power level list. Its DefaultUnit must be a
            ' Soundpowerlevel_A_Filter_Decibel for the next line to succeed.
            _ul = New UnitList_Soundpowerlevel_A_Filter_Decibel
            _baseunit = CType(_ul.DefaultUnit, Soundpowerlevel_A_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' The result does not depend on the instance: every
                ' UnitsOfSoundPowerLevel_A_Filter returns this one shared unit.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted sound power level system. Its cast requires a Soundpowerlevel_C_Filter_Decibel
    ''' default unit.
    ''' </summary>
    Public Class UnitsOfSoundPowerLevel_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpowerlevel_C_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' Shared per class, so this runs at most once however many instances are created.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpowerlevel_C_Filter_Decibel
            ' The cast fixes the base unit to the concrete C-weighted decibel class. A mismatch
            ' stops the type from initializing.
            _baseunit = CType(_ul.DefaultUnit, Soundpowerlevel_C_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the cached C-weighted decibel unit.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted sound power level system. Its cast requires a Soundpowerlevel_Z_Filter_Decibel
    ''' default unit.
    ''' </summary>
    Public Class UnitsOfSoundPowerLevel_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpowerlevel_Z_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        ''' <summary>
        ''' Remains the same object for the life of the type. Callers may cache it.
        ''' </summary>
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpowerlevel_Z_Filter_Decibel
            ' Type initialization succeeds only if this cast does. Otherwise the class is
            ' unusable.
            _baseunit = CType(_ul.DefaultUnit, Soundpowerlevel_Z_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' The collection has one entry, the Z-weighted power level list created in the
                ' shared constructor.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Sound power system with one unit list. The cast requires a Soundpower_A_Filter_Watt default
    ''' unit.
    ''' </summary>
    Public Class UnitsOfSoundPower_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the watt unit of the A-weighted sound power system. The cast in the shared
        ''' constructor fixes this type.
        ''' </summary>
        Private Shared _baseunit As Soundpower_A_Filter_Watt
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Creates the A-weighted watt list. It is the only list this system ever adds.
            _ul = New UnitList_Soundpower_A_Filter_Watt
            _baseunit = CType(_ul.DefaultUnit, Soundpower_A_Filter_Watt)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the A-weighted watt unit as a BaseUnit. Callers wanting the concrete
                ' type must cast back.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted sound power system. Its cast requires a Soundpower_C_Filter_Watt default unit.
    ''' </summary>
    Public Class UnitsOfSoundPower_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpower_C_Filter_Watt
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpower_C_Filter_Watt
            ' Add follows the cast, so a failed cast leaves _lists empty and the wrapper unbuilt.
            _baseunit = CType(_ul.DefaultUnit, Soundpower_C_Filter_Watt)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' Returns the shared wrapper. Its Count is 1 after initialization.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted sound power system. Its cast requires a Soundpower_Z_Filter_Watt default unit.
    ''' </summary>
    Public Class UnitsOfSoundPower_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpower_Z_Filter_Watt
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        ''' <summary>
        ''' The runtime runs this before the first use of the type. Nothing in the class calls it
        ''' directly.
        ''' </summary>
        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpower_Z_Filter_Watt
            _baseunit = CType(_ul.DefaultUnit, Soundpower_Z_Filter_Watt)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the Z-weighted watt unit stored at initialization.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Equivalent sound pressure level system with one unit list. The cast requires a
    ''' Soundpressureequivalencelevel_A_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalenceLevel_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the decibel unit of the A-weighted equivalent pressure level system.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalencelevel_A_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalencelevel_A_Filter_Decibel
            ' DefaultUnit must be a Soundpressureequivalencelevel_A_Filter_Decibel or a subclass.
            ' Otherwise this throws and the type fails to initialize.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalencelevel_A_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Returns the wrapper around the single equivalent pressure level list.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted equivalent pressure level system. Its cast requires a
    ''' Soundpressureequivalencelevel_C_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalenceLevel_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpressureequivalencelevel_C_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalencelevel_C_Filter_Decibel
            ' The cast result becomes the base unit. The same list object becomes the single entry
            ' on the next line.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalencelevel_C_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the C-weighted decibel unit, widened to BaseUnit.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted equivalent pressure level system. Its cast requires a
    ''' Soundpressureequivalencelevel_Z_Filter_Decibel default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalenceLevel_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpressureequivalencelevel_Z_Filter_Decibel
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalencelevel_Z_Filter_Decibel
            ' Reads the list's default unit once. BaseUnit never asks the list again.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalencelevel_Z_Filter_Decibel)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' Returns the same read-only wrapper on every call, with the Z-weighted list as
                ' its only item.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Equivalent sound pressure system with one unit list. The cast requires a
    ''' Soundpressureequivalence_A_Filter_Pascal default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalence_A_Filter
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the pascal unit of the A-weighted equivalent pressure system.
        ''' </summary>
        Private Shared _baseunit As Soundpressureequivalence_A_Filter_Pascal
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalence_A_Filter_Pascal
            ' The narrowing cast is explicit because Option Strict On rejects implicit narrowing
            ' from DefaultUnit's declared type.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalence_A_Filter_Pascal)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Returns the one-entry collection holding the A-weighted pascal list.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' C-weighted equivalent pressure system. Its cast requires a
    ''' Soundpressureequivalence_C_Filter_Pascal default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalence_C_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpressureequivalence_C_Filter_Pascal
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalence_C_Filter_Pascal
            ' A cast failure is raised on first use of this class only, wrapped in
            ' TypeInitializationException.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalence_C_Filter_Pascal)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the C-weighted pascal unit stored by the shared constructor.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Z-weighted equivalent pressure system. Its cast requires a
    ''' Soundpressureequivalence_Z_Filter_Pascal default unit.
    ''' </summary>
    Public Class UnitsOfSoundPressureEquivalence_Z_Filter
        Inherits UnitSystem

        Private Shared _baseunit As Soundpressureequivalence_Z_Filter_Pascal
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_Soundpressureequivalence_Z_Filter_Pascal
            ' Converts the default unit to the Z-weighted pascal class. The list itself goes into
            ' _lists unchanged.
            _baseunit = CType(_ul.DefaultUnit, Soundpressureequivalence_Z_Filter_Pascal)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the cached Z-weighted pascal unit as a BaseUnit.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Temperature system with a single list. The cast requires a Temperature_K default unit.
    ''' </summary>
    Public Class UnitsOfTemperature
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the kelvin unit that BaseUnit returns for temperature.
        ''' </summary>
        Private Shared _baseunit As Temperature_K
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' The temperature list is the only list here. Its default unit becomes the base unit
            ' on the next line.
            _ul = New UnitList_Temperature_K
            _baseunit = CType(_ul.DefaultUnit, Temperature_K)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the kelvin unit cached at initialization.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Time system with a single list. The cast requires a Time_Sekunden default unit.
    ''' </summary>
    Public Class UnitsOfTime
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the seconds unit that BaseUnit returns for time.
        ''' </summary>
        Private Shared _baseunit As Time_Sekunden
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Creates the seconds-based time list. Its DefaultUnit must be a Time_Sekunden for
            ' initialization to succeed.
            _ul = New UnitList_Time_Sekunden
            _baseunit = CType(_ul.DefaultUnit, Time_Sekunden)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                ' Returns the wrapper around the one time list.
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Rainfall rate system with a single unit list, built in the same create, cast, add and wrap
    ''' order as the systems above.
    ''' </summary>
    Public Class UnitsOfRainfallRate
        Inherits UnitSystem

        Private Shared _baseunit As RainfallRate_MillimeterproStunde
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            _ul = New UnitList_RainfallRate_MeterproSekunde
            _baseunit = CType(_ul.DefaultUnit, RainfallRate_MillimeterproStunde)
            _lists.Add(_ul)

            ' Wraps _lists after the rainfall rate list has been added. UnitLists hands this same
            ' wrapper to each caller.
            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                Return _baseunit
            End Get
        End Property

        ''' <summary>
        ''' Returns the read-only view of the rainfall rate lists.
        ''' </summary>
        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Velocity system with a single list. The cast requires a Velocity_MeterproSekunde default
    ''' unit.
    ''' </summary>
    Public Class UnitsOfVelocity
        Inherits UnitSystem

        ''' <summary>
        ''' Holds the metre-per-second unit that BaseUnit returns.
        ''' </summary>
        Private Shared _baseunit As Velocity_MeterproSekunde
        Private Shared _lists As List(Of UnitList)
        Private Shared _listsreadonly As ReadOnlyCollection(Of UnitList)

        Shared Sub New()
            _lists = New List(Of UnitList)

            Dim _ul As UnitList

            ' Creates the velocity list. Its DefaultUnit is cast to Velocity_MeterproSekunde on
            ' the next line.
            _ul = New UnitList_Velocity_MeterproSekunde
            _baseunit = CType(_ul.DefaultUnit, Velocity_MeterproSekunde)
            _lists.Add(_ul)

            _listsreadonly = New ReadOnlyCollection(Of UnitList)(_lists)
        End Sub

        Public Overrides ReadOnly Property BaseUnit As BaseUnit
            Get
                ' Returns the metre-per-second unit cached at initialization.
                Return _baseunit
            End Get
        End Property

        Public Overrides ReadOnly Property UnitLists As ReadOnlyCollection(Of UnitList)
            Get
                Return _listsreadonly
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Angle shown in degrees. The conversion functions below treat the internal value as radians,
    ''' so the stored number never depends on which angle unit is displayed.
    ''' </summary>
    Public Class Angle_Degree
        Inherits DerivedUnitProportional
        Implements IPhysicalUnit(Of Angle)

        ''' <summary>
        ''' Because this initializer runs inside the type's shared constructor, DeclaringType
        ''' resolves to Angle_Degree itself.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Evaluated once during type initialization and returned by PhysicalQuantityType. All
        ''' Angle_Degree instances share it.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(Angle)
        ''' <summary>
        ''' CType throws InvalidCastException during type initialization if the prefix registry
        ''' returns anything other than a None instance for Prefixes.None.
        ''' </summary>
        Private Shared _none As None = CType(Prefix.GetInstance(Prefixes.None), None)
        ''' <summary>
        ''' The Type object returned by the BaseUnit property below, computed once when the type
        ''' initializes.
        ''' </summary>
        Private Shared _baseunittype As Type = GetType(Angle_Degree)

        ''' <summary>
        ''' The name is a fixed literal, returned the same for each instance and unaffected by the
        ''' prefix.
        ''' </summary>
        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "Degree"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' The degree sign is a non-ASCII character, so the source file's encoding must
                ' preserve it for this symbol to stay intact.
                Return "°"
            End Get
        End Property

        ''' <summary>
        ''' Returns the reflection result cached in _mytype, so no reflection runs per call.
        ''' </summary>
        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        ''' <summary>
        ''' Ties this unit to the Angle quantity in the enum, matching the type in _pqtype.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Angle
            End Get
        End Property

        ''' <summary>
        ''' Qualified as Units.UnitsEnum so that the name binds to the enum type and not to this
        ''' property of the same name.
        ''' </summary>
        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                Return Units.UnitsEnum.Angle_Degree
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared None prefix. Its cast was checked once at type initialization.
        ''' </summary>
        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

        ''' <summary>
        ''' Unlike UnitSystem.BaseUnit, which returns a unit object, this override returns a
        ''' System.Type taken from _baseunittype.
        ''' </summary>
        Public Overrides ReadOnly Property BaseUnit As Type
            Get
                Return _baseunittype
            End Get
        End Property

        ''' <summary>
        ''' Converts radians to degrees. For example, Math.PI / 2 gives 90 and Math.PI gives 180.
        ''' Multiplying before dividing keeps exact results for whole multiples of Math.PI, such as
        ''' Math.PI giving exactly 180.
        ''' </summary>
        Public Overrides Function ConvertInternalToDisplayed(internal As Double) As Double
            ' Another example: 0.5 gives 0.5 * 180 = 90, and 90 / Math.PI gives about 28.6479. NaN
            ' stays NaN and infinities keep their sign.
            Return internal * 180 / Math.PI
        End Function

        ''' <summary>
        ''' Converts degrees to radians. For example, 180 gives Math.PI and 90 gives Math.PI / 2.
        ''' Negative angles and angles beyond 360 convert linearly, with no wrapping into one turn.
        ''' </summary>
        Public Overrides Function ConvertDisplayedToInternal(displayed As Double) As Double
            ' Example: -45 gives -45 * Math.PI = about -141.3717, and dividing by 180 gives about
            ' -0.7854, which is -Math.PI / 4.
            Return displayed * Math.PI / 180
        End Function

        ''' <summary>
        ''' This value is a literal, not computed from Math.PI. The two Convert functions above
        ''' produce their results without reading this property or the one below.
        ''' </summary>
        Public Overrides ReadOnly Property FactorFromDisplayedToInternal As Double
            Get
                Return 57.29577951308232
            End Get
        End Property

        Public Overrides ReadOnly Property FactorFromInternalToDisplayed As Double
            Get
                Return 1.7453292519943295E-02
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Base unit for Angle, with no conversion members of its own. Angle_Degree's conversions treat
    ''' internal values as radians, which is the scale of this unit.
    ''' </summary>
    Public Class Angle_radiant
        Inherits BaseUnit
        Implements IPhysicalUnit(Of Angle)

        ''' <summary>
        ''' Resolves to Angle_radiant for the same reason as in Angle_Degree: the initializer runs
        ''' in this type's own shared constructor.
        ''' </summary>
        Private Shared _mytype As Type = System.Reflection.MethodBase.GetCurrentMethod().DeclaringType
        ''' <summary>
        ''' Cached once per type and returned by PhysicalQuantityType, the same Angle type as in
        ''' Angle_Degree.
        ''' </summary>
        Private Shared _pqtype As Type = GetType(Angle)
        ''' <summary>
        ''' As in Angle_Degree, this cast runs during type initialization. Any registry result other
        ''' than a None instance makes every use of Angle_radiant fail.
        ''' </summary>
        Private Shared _none As None = CType(Prefix.GetInstance(Prefixes.None), None)

        ''' <summary>
        ''' Returned exactly as this literal for every instance.
        ''' </summary>
        Public Overrides ReadOnly Property UnitName As String
            Get
                Return "radiant"
            End Get
        End Property

        Public Overrides ReadOnly Property UnitSymbol As String
            Get
                ' Plain ASCII symbol, with no dependence on the prefix.
                Return "rad"
            End Get
        End Property

        ''' <summary>
        ''' Returns the reflected type cached in _mytype, which is Angle_radiant.
        ''' </summary>
        Public Overrides ReadOnly Property UnitType As Type
            Get
                Return _mytype
            End Get
        End Property

        Public Overrides ReadOnly Property PhysicalQuantityType As Type
            Get
                Return _pqtype
            End Get
        End Property

        ''' <summary>
        ''' Reports the same Angle enum value as Angle_Degree, so both units map to one quantity.
        ''' </summary>
        Public Overrides ReadOnly Property PhysicalQuantitiesEnum As PhysicalQuantities
            Get
                Return PhysicalQuantities.Angle
            End Get
        End Property

        Public Overrides ReadOnly Property UnitsEnum As UnitsEnum
            Get
                ' Qualified with Units for the same reason as in Angle_Degree: the property named
                ' UnitsEnum would otherwise hide the enum type.
                Return Units.UnitsEnum.Angle_radiant
            End Get
        End Property

        ''' <summary>
        ''' Returns the shared None prefix cached at type initialization.
        ''' </summary>
        Public Overrides ReadOnly Property Unitprefix As Prefix
            Get
                Return _none
            End Get
        End Property

    End Class

End Namespace

Option Explicit On
Option Strict On
Option Infer On

Imports System.Collections.ObjectModel
Imports Elribex.Foundation.Basics.PhysicalQuantities
Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

' The presentation state of the presentation classes: settings, unit dictionary, limits and
' increment in the base unit; the filters of the acoustic values.

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities

    Partial Class PhysicalQuantityOfDoublePresentation_Energy
        ''' <summary>
        ''' Each Energy presentation object holds its own settings reference. The field has no
        ''' initializer, so a new object holds Nothing here until the class, a subclass or code in
        ''' the same assembly assigns it.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A Double with no initializer starts at 0. Together with the upper limit below, a new
        ''' object therefore describes the range 0 to 0 until one of the limits is assigned.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        ''' <summary>
        ''' The step also starts at 0. The declaration itself places no bound on its sign or size.
        ''' </summary>
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Length
        ''' <summary>
        ''' An instance field, so two Length objects may carry different settings while they share
        ''' the one unit dictionary below.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This initializer runs once for the Length class, when its shared fields are initialized,
        ''' and keeps the dictionary that _unitsystem.GetDictionary returns then. _unitsystem must
        ''' already hold its value at that point. Every Length presentation object reads this same
        ''' dictionary, so a thousand objects still share a single lookup from UnitsEnum to
        ''' PhysicalUnit.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' Lower and upper limit are plain Doubles stored in each object. Copying them copies the
        ''' value, so two objects never share a limit.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Number
        ''' <summary>
        ''' Per-object settings, Nothing by default. Protected Friend lets derived classes and any
        ''' code in this assembly read or replace the reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' ReadOnly fixes this reference once shared initialization ends. The ReadOnlyDictionary
        ''' type has no members to add or remove entries, so code using this field cannot change
        ''' which units Number offers through it.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        ''' <summary>
        ''' The increment starts at 0, the same as both limits.
        ''' </summary>
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Power
        ''' <summary>
        ''' Instance settings for Power, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' GetDictionary is called once for the Power class, not once per object, because a Shared
        ''' field initializer runs only during type initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' With no initializer, min, max and increment all read 0 on a newly created Power object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter
        ''' <summary>
        ''' Each object of this class keeps its own settings, separate from every other instance.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' All instances share this one dictionary, which is built when the class's shared fields
        ''' are first initialized.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter
        ''' <summary>
        ''' Settings start as Nothing. Limits and increment start at 0.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_C_Filter
        ''' <summary>
        ''' Per-instance settings. Assigning them on one object leaves all other objects unchanged.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared and ReadOnly, so this dictionary is built once for the class and the field cannot
        ''' point to another dictionary afterwards.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter
        ''' <summary>
        ''' Instance settings for this class, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary per class, filled from _unitsystem during shared initialization and read
        ''' by every object.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        ''' <summary>
        ''' A fresh object reports 0 here, as it does for both limits.
        ''' </summary>
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter
        ''' <summary>
        ''' Each object holds its own settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for this class from _unitsystem.GetDictionary, then shared by all instances.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter_readonly
        ''' <summary>
        ''' This class declares its own fields, so its settings, limits and unit dictionary use
        ''' storage separate from any other class in this file, including classes whose names differ
        ''' only by the _readonly suffix.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' ReadOnly here applies to the field: after shared initialization the reference cannot be
        ''' replaced. The ReadOnlyDictionary type adds that entries cannot be added or removed
        ''' through it.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_Z_Filter
        ''' <summary>
        ''' Instance settings, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This dictionary is built once, when the class's shared fields are initialized, and all
        ''' instances read it.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        ''' <summary>
        ''' Like the two limits above, the increment starts at 0 on every new object.
        ''' </summary>
        Protected Friend _incrementInBaseUnit As Double
    End Class

End Namespace

Namespace Global.Elribex.Foundation.Basics.PhysicalQuantities

    Partial Class PhysicalQuantityOfDoublePresentation_Angle
        ''' <summary>
        ''' Each Angle object carries its own settings reference, which stays Nothing until
        ''' assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Evaluated once for the Angle class. Every Angle presentation object then reads the same
        ''' unit dictionary.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Angle_readonly
        ''' <summary>
        ''' The readonly Angle class declares its own copy of each field, so it shares no settings
        ''' or limits with the writable Angle class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A separate Shared field from the writable Angle class. Each class calls GetDictionary in
        ''' its own shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Area
        ''' <summary>
        ''' Limits and increment start at 0 for every new Area object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Area_readonly
        ''' <summary>
        ''' Per-object settings for the readonly Area class, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once, when this class's shared fields are initialized, then shared by all its
        ''' objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Density
        ''' <summary>
        ''' Each Density object keeps its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary for the whole Density class, taken from _unitsystem during shared
        ''' initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' The lower limit starts at 0 until assigned.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Direction_readonly
        ''' <summary>
        ''' Instance settings, Nothing on a new object.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Both limits start at 0, so a new object describes the range 0 to 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_EnergyDensity
        ''' <summary>
        ''' Lower limit, upper limit and increment are each 0 until assigned. Each object stores its
        ''' own values.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_EnergyDensity_readonly
        ''' <summary>
        ''' These are separate fields from those of the writable EnergyDensity class, and all start
        ''' at 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Energy_readonly
        ''' <summary>
        ''' Instance settings for the readonly Energy class, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by all objects of this class and built once from the unit system's dictionary.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Frequency
        ''' <summary>
        ''' Each Frequency object has its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Frequency units come from the dictionary _unitsystem returns when this class's shared
        ''' fields are initialized. The dictionary is created once and shared.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Frequency_readonly
        ''' <summary>
        ''' Per-object limits and increment, starting at 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Length_readonly
        ''' <summary>
        ''' Settings belong to each object and are Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A single dictionary serves every object of this readonly Length class. It is created
        ''' when the class's shared fields are initialized.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevel
        ''' <summary>
        ''' Instance settings for LogLevel, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once per class. Creating more LogLevel objects never builds another dictionary.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        ''' <summary>
        ''' The limits are plain instance Doubles. Their 0 default makes min equal max on a new
        ''' object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevel_readonly
        ''' <summary>
        ''' Each readonly LogLevel object holds its own settings.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Separate from the writable LogLevel class's dictionary field, but filled the same way,
        ''' from _unitsystem during shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevelbonus
        ''' <summary>
        ''' Limits and increment for each LogLevelbonus object, all 0 until set.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_LogLevelbonus_readonly
        ''' <summary>
        ''' The readonly LogLevelbonus class keeps its own limits and increment, each starting at 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Mass
        ''' <summary>
        ''' Each Mass object has its own settings, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared and ReadOnly: built once from _unitsystem.GetDictionary and never reassigned
        ''' afterwards.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Mass_readonly
        ''' <summary>
        ''' Instance settings for the readonly Mass class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary for this class, read by all of its objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Percent_readonly
        ''' <summary>
        ''' Per-object settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Filled once when the class's shared fields are initialized. The ReadOnlyDictionary type
        ''' exposes lookups only.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Power_readonly
        ''' <summary>
        ''' Instance settings for the readonly Power class, Nothing on a new object.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' The limits start at 0, each stored in the object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Pressure
        ''' <summary>
        ''' Each Pressure object carries its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Limits and increment default to 0, so a new object describes the range 0 to 0 with a
        ''' step of 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Pressure_readonly
        ''' <summary>
        ''' Per-object settings, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for this class during shared initialization. Every object shares the same
        ''' reference.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RainfallRate
        ''' <summary>
        ''' Instance settings for RainfallRate, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Taken once from _unitsystem when the class's shared fields are initialized, then shared
        ''' by all RainfallRate objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RainfallRate_readonly
        ''' <summary>
        ''' The readonly RainfallRate class has its own settings field, separate from the writable
        ''' class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A separate Shared dictionary for this class, filled in its own shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RelativeHumidity
        ''' <summary>
        ''' Each RelativeHumidity object holds its own settings.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' All objects of this class read this one dictionary, which is built once.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_RelativeHumidity_readonly
        ''' <summary>
        ''' Per-object settings for the readonly class, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once per class. ReadOnly prevents replacing the reference after shared
        ''' initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter
        ''' <summary>
        ''' Instance settings for this A-weighted level class, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by every instance and filled once from _unitsystem.GetDictionary.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_A_Filter_readonly
        ''' <summary>
        ''' Separate storage from the writable class of the same quantity. It starts as Nothing.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This class's own Shared dictionary, built during its shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_C_Filter_readonly
        ''' <summary>
        ''' Per-object settings, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for the class and shared by its objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter
        ''' <summary>
        ''' Each object keeps its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A single dictionary for the class. It is created when shared fields are initialized, not
        ''' in any constructor.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergyLevel_Z_Filter_readonly
        ''' <summary>
        ''' Limits and increment start at 0 on each new object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter
        ''' <summary>
        ''' Per-object limits and increment, all 0 until assigned.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_A_Filter_readonly
        ''' <summary>
        ''' Instance settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Limits start at 0, so min equals max on a new object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_C_Filter
        ''' <summary>
        ''' Each object holds its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Limits and increment are value-type fields, so copying an object's values never links
        ''' two objects.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundEnergy_Z_Filter_readonly
        ''' <summary>
        ''' Per-object settings for this class, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter
        ''' <summary>
        ''' Instance settings, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Limits and increment all start at 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_A_Filter_readonly
        ''' <summary>
        ''' This class keeps its own settings, separate from the writable class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_C_Filter_readonly
        ''' <summary>
        ''' Per-object settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once during the class's shared initialization and read by all instances.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter
        ''' <summary>
        ''' Each object carries its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by every object of the class and filled once from the unit system.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposureLevel_Z_Filter_readonly
        ''' <summary>
        ''' Instance settings for the readonly class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A Shared field of its own, built once in this class's shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter
        ''' <summary>
        ''' Per-object settings, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary per class. More objects do not mean more dictionaries.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_A_Filter_readonly
        ''' <summary>
        ''' Separate settings storage from the writable A-weighted exposure class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once from _unitsystem when this class's shared fields are initialized.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundExposure_Z_Filter_readonly
        ''' <summary>
        ''' Instance settings, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared by all objects of the class and created once.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter
        ''' <summary>
        ''' Each object keeps its own settings.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for this class from _unitsystem.GetDictionary.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_A_Filter_readonly
        ''' <summary>
        ''' Per-object settings for the readonly class, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A separate Shared dictionary from the writable class, filled the same way.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter
        ''' <summary>
        ''' Instance settings, Nothing on a new object.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary, read by every object of the class.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_C_Filter_readonly
        ''' <summary>
        ''' Each object holds its own settings. Limits and increment start at 0.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPowerLevel_Z_Filter
        ''' <summary>
        ''' Per-object settings for the Z-weighted power level class, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Both limits start at 0 until set.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_A_Filter_readonly
        ''' <summary>
        ''' Instance settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once during shared initialization and shared by all objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_C_Filter_readonly
        ''' <summary>
        ''' Each object carries its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This class's single dictionary, taken once from _unitsystem.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter
        ''' <summary>
        ''' Per-object settings, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Shared and ReadOnly: created once and never reassigned after shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPower_Z_Filter_readonly
        ''' <summary>
        ''' Separate settings storage from the writable Z-weighted power class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built in this class's own shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter
        ''' <summary>
        ''' Instance settings, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary for the class, read by every object.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_A_Filter_readonly
        ''' <summary>
        ''' Per-object settings for the readonly class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Filled once from _unitsystem.GetDictionary during shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter
        ''' <summary>
        ''' Each object keeps its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once and shared by all objects of the class.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_C_Filter_readonly
        ''' <summary>
        ''' Instance settings, Nothing on a new object.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This class's own Shared dictionary, separate from the writable class.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalenceLevel_Z_Filter_readonly
        ''' <summary>
        ''' Per-object settings, Nothing until assigned.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for the class from _unitsystem.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_A_Filter
        ''' <summary>
        ''' Each object holds its own settings.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' A single dictionary shared by all instances, created during shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter
        ''' <summary>
        ''' Limits and increment start at 0 on each new object.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_SoundPressureEquivalence_C_Filter_readonly
        ''' <summary>
        ''' Separate limits and increment from the writable class, all starting at 0.
        ''' </summary>
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Temperature
        ''' <summary>
        ''' Each Temperature object carries its own settings reference.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Built once for the Temperature class from _unitsystem.GetDictionary and shared by all
        ''' its objects.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Temperature_readonly
        ''' <summary>
        ''' The readonly Temperature class has its own settings field, Nothing by default.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' This class's own Shared dictionary, filled in its own shared initialization.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Velocity
        ''' <summary>
        ''' Per-object settings for Velocity, Nothing until set.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' One dictionary for every Velocity object, built once.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDoublePresentation_Velocity_readonly
        ''' <summary>
        ''' Instance settings for the readonly Velocity class.
        ''' </summary>
        Protected Friend _presentationSettings As PresentationSettingsOfDouble
        ''' <summary>
        ''' Separate Shared storage from the writable Velocity class. It is built once from
        ''' _unitsystem.
        ''' </summary>
        Protected Friend Shared ReadOnly _presentationUnits As ReadOnlyDictionary(Of UnitsEnum, PhysicalUnit) = _unitsystem.GetDictionary
        Protected Friend _minValueInBaseUnit As Double
        Protected Friend _maxValueInBaseUnit As Double
        Protected Friend _incrementInBaseUnit As Double
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPowerLevel_Z_Filter_readonly
        ''' <summary>
        ''' The initializer runs first. The class's Shared Sub New then assigns a new Z_Filter to
        ''' this field, so FrequencyFilterEnum, FrequencyFilterType, FrequencyFilterSymbol and
        ''' FrequencyFilterName read that later instance. Because the field is Shared, every object
        ''' of the class uses that one filter.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.Z_Filter
        ''' <summary>
        ''' The same order applies here: Shared Sub New replaces this EquivalenceLevel after the
        ''' initializer runs. All four time-filter properties then read the one shared instance,
        ''' whichever object they are called on.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_A_Filter_readonly
        ''' <summary>
        ''' One A_Filter object serves every instance of this class. Shared ReadOnly means it is
        ''' created during type initialization and cannot be reassigned after that.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.A_Filter
        ''' <summary>
        ''' A single shared EquivalenceLevel object for all instances, created during type
        ''' initialization.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPower_C_Filter_readonly
        ''' <summary>
        ''' A C_Filter instance, shared by all objects of this class and fixed after shared
        ''' initialization.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.C_Filter
        ''' <summary>
        ''' One EquivalenceLevel object for the whole class.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_A_Filter_readonly
        ''' <summary>
        ''' Every instance shares this one A_Filter object.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.A_Filter
        ''' <summary>
        ''' Shared by all instances and created during type initialization.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_C_Filter_readonly
        ''' <summary>
        ''' One C_Filter object, shared by every instance of this class.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.C_Filter
        ''' <summary>
        ''' A single EquivalenceLevel object for the class, fixed after shared initialization.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

    Partial Class PhysicalQuantityOfDouble_SoundPressureEquivalence_Z_Filter_readonly
        ''' <summary>
        ''' This class's frequency filter is one Z_Filter object shared by all of its instances.
        ''' </summary>
        Private Shared ReadOnly _freqfilter As New Acoustics.Z_Filter
        ''' <summary>
        ''' One EquivalenceLevel object, created once for the class.
        ''' </summary>
        Private Shared ReadOnly _timefilter As New Acoustics.EquivalenceLevel
    End Class

End Namespace


Option Explicit On
Option Strict On

Imports Elribex.Foundation.Basics.PhysicalQuantities.Units

''' <summary>
''' deep copy into a new object of type T2 or into an existing one; T1 is the readable view of it
''' </summary>
Public Interface IDeepCloneAndDeepCopy(Of T1, T2)
    Inherits IDeepCloneAndDeepCopy(Of T2)
End Interface

''' <summary>
''' deep copy into a new object or into an existing one
''' </summary>
Public Interface IDeepCopy(Of T)
    Function DeepCopy() As T
    Sub DeepCopyInPlace(ByVal target As T)
End Interface

''' <summary>
''' an object which can be initialized from a source object of type T
''' </summary>
Public Interface IDeepCloneableInitializeFromSourceObject(Of T)
End Interface

''' <summary>
''' an object with a name, which can be written in a format
''' </summary>
Public Interface INamed
    Inherits INamed_readonly
    Function ToString(ByVal format As String) As String
End Interface

Public Interface IName_readonly
    ReadOnly Property Name As String
End Interface

Public Interface ISettingBasics
    ReadOnly Property Name As String
End Interface

Public Interface IValueReadable
    ReadOnly Property Value As Double
End Interface

Public Interface IValueWritable
    Property Value As Double
End Interface

Public Interface IValue
    Property Value As Double
End Interface

Public Interface IValueConvertible
    Property Value(ByVal u As UnitsEnum) As Double
End Interface

Public Interface ValueReadableByUnitEnum
    ReadOnly Property Value(ByVal u As UnitsEnum) As Double
End Interface

Public Interface ValueWriteableByUnum
    Property Value(ByVal u As UnitsEnum) As Double
End Interface

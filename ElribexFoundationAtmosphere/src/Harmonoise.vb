' Enumerations and read-only interfaces that describe Harmonoise stability, wind and wind-speed
' classes by number, name, day or night validity, cloud-cover range in octas and 10 m velocity
' bounds.
Imports Elribex.Foundation.Basics.PhysicalQuantities

''' <summary>
''' Numbering starts at 1, so an unassigned variable of this type holds 0, which matches no named
''' member.
''' </summary>
Public Enum HarmonoiseWindClass
    V1 = 1
    V2 = 2
    V3 = 3
    V4 = 4
    V5 = 5
    V6 = 6
    V7 = 7
    V8 = 8
    V9 = 9
End Enum

Public Enum HarmonoiseWindSpeedClass
    W1 = 1
    W2 = 2
    W3 = 3
    W4 = 4
    W5 = 5
End Enum

Public Interface IHarmonoise_StabilityClass_readonly
    ReadOnly Property number As Integer
    ReadOnly Property name As String
    ReadOnly Property daytime As Boolean
    ReadOnly Property nighttime As Boolean
    ReadOnly Property min_cloudcover_in_octas As Integer
    ReadOnly Property max_cloudcover_in_octas As Integer
End Interface

Public Interface IHarmonoise_WindClass_readonly
    ReadOnly Property number As Integer
    ReadOnly Property name As String
    ReadOnly Property min_u_10m As PhysicalQuantityOfDouble_Velocity
    ReadOnly Property max_u_10m As PhysicalQuantityOfDouble_Velocity
    ReadOnly Property us As PhysicalQuantityOfDouble_Velocity
End Interface

Public Interface IHarmonoise_WindspeedClass_readonly
    ReadOnly Property number As Integer
    ReadOnly Property name As String
    ReadOnly Property min_v_10m As PhysicalQuantityOfDouble_Velocity
    ReadOnly Property max_v_10m As PhysicalQuantityOfDouble_Velocity
End Interface

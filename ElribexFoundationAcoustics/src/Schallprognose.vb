' Holds an event-noise result: sound exposure and exposure level under Z, A and C weighting, each
' in a public field created together with the object. The interface properties hand out those
' field instances themselves. Their setters copy only the number into the existing field, so a
' field object changes only by direct assignment, as DeepCopy does. Exposure and level are stored
' independently, and nothing keeps them in step.
Imports System.Runtime.CompilerServices
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.PhysicalQuantities
Public Class Schallprognose 'Rückgabewerte nach 16BIMSChV
    Inherits ViewAbleObject
    Implements IResult_Levels_Event

    ''' <summary>
    ''' These fields share their names with the interface members, so the implementing properties
    ''' below carry the IResult_ prefix and are mapped through Implements clauses.
    ''' </summary>
    Public EZ As New PhysicalQuantityOfDouble_SoundExposure_Z_Filter
    Public EA As New PhysicalQuantityOfDouble_SoundExposure_A_Filter
    Public EC As New PhysicalQuantityOfDouble_SoundExposure_C_Filter

    Public L_EZ As New PhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter
    Public L_EA As New PhysicalQuantityOfDouble_SoundExposureLevel_A_Filter
    Public L_EC As New PhysicalQuantityOfDouble_SoundExposureLevel_C_Filter

    ''' <summary>
    ''' One property serves EZ in both the read-only and the writable interface. The getter returns
    ''' the live field, so changes made through that reference reach this object.
    ''' </summary>
    Overloads Property IResult_EZ As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly Implements IResult_Levels_Event.EZ, IResult_Levels_Event_readonly.EZ
        Get
            Return EZ
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposure_Z_Filter_readonly)
            ' Only the number is taken over, and the field instance stays. A value that does not
            ' implement the default-unit interface makes CType throw InvalidCastException, and
            ' Nothing ends in a NullReferenceException.
            EZ.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property
    Overloads Property IResult_EA As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly Implements IResult_Levels_Event.EA, IResult_Levels_Event_readonly.EA
        Get
            Return EA
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposure_A_Filter_readonly)
            ' Follows the same value-only copy as EZ, with the same failures on a wrong type or
            ' Nothing.
            EA.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property
    Overloads Property IResult_EC As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly Implements IResult_Levels_Event.EC, IResult_Levels_Event_readonly.EC
        Get
            Return EC
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposure_C_Filter_readonly)
            EC.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property


    Overloads Property IResult_L_EZ As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly Implements IResult_Levels_Event.L_EZ, IResult_Levels_Event_readonly.L_EZ
        Get
            Return L_EZ
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposureLevel_Z_Filter_readonly)
            ' Level setters follow the same rule: the incoming number overwrites the field's
            ' Value, and nothing is converted from the matching exposure.
            L_EZ.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property
    Overloads Property IResult_L_EA As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly Implements IResult_Levels_Event.L_EA, IResult_Levels_Event_readonly.L_EA
        Get
            Return L_EA
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposureLevel_A_Filter_readonly)
            L_EA.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property
    Overloads Property IResult_L_EC As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly Implements IResult_Levels_Event.L_EC, IResult_Levels_Event_readonly.L_EC
        Get
            Return L_EC
        End Get
        Set(value As IPhysicalQuantityOfDouble_SoundExposureLevel_C_Filter_readonly)
            L_EC.Value = CType(value, IPhysicalQuantityOfDoubleBaseWithUnitDefault_readonly).Value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the six constructor-made fields of a new instance with each field's own DeepCopy.
    ''' It assigns the public fields directly, so the value-copying setters are bypassed.
    ''' </summary>
    Public Overloads Function DeepCopy() As Schallprognose
        Dim Result As New Schallprognose

        ' L
        Result.EZ = EZ.DeepCopy
        Result.EA = EA.DeepCopy
        Result.EC = EC.DeepCopy

        Result.L_EZ = L_EZ.DeepCopy
        Result.L_EA = L_EA.DeepCopy
        Result.L_EC = L_EC.DeepCopy


        Return Result
    End Function

End Class

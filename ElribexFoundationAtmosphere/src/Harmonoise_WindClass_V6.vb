''' <summary>
''' Describes wind class V6: number 6, a u_10m range from 1.0 to 3.0, and a fixed us of 0.13, all
''' held as velocity quantities in protected shared fields. Constructing with a velocity hands it to
''' the base constructor and then throws an Exception if the inherited _u_10m falls outside the
''' range. The parameterless constructor does no check. Shared* properties read the values without
''' an instance, and the overrides return the same fields.
''' </summary>
Public Class Harmonoise_WindClass_V6
    Inherits Harmonoise_WindClass_base
    Protected Shared _number As Integer = 6
    Protected Shared _name As String = "V6"
    Protected Shared _min_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(1.0)
    Protected Shared _max_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(3.0)
    ''' <summary>
    ''' us is a fixed value for the class, returned by both us and Shared_us; nothing here derives
    ''' it from the constructor argument.
    ''' </summary>
    Protected Shared _us As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.13)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iu As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' The checks use the velocity type's < and > operators against 1.0 and 3.0. For example,
        ' 2.0 passes, 0.9 throws at this line, and 3.2 throws at the next. Exactly 3.0 passes here
        ' and also in V7.
        If (_u_10m < _min_u_10m) Then Throw New Exception
        If (_u_10m > _max_u_10m) Then Throw New Exception
    End Sub
    Public Shared ReadOnly Property SharedNumber As Integer
        Get
            Return _number
        End Get
    End Property
    Public Shared ReadOnly Property SharedName As String
        Get
            Return _name
        End Get
    End Property
    Public Shared ReadOnly Property SharedMin_u_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_u_10m
        End Get
    End Property
    Public Shared ReadOnly Property SharedMax_u_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_u_10m
        End Get
    End Property
    Public Shared ReadOnly Property Shared_us As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _us
        End Get
    End Property
    Public Overrides ReadOnly Property number As Integer
        Get
            Return _number
        End Get
    End Property
    Public Overrides ReadOnly Property name As String
        Get
            Return _name
        End Get
    End Property
    Public Overrides ReadOnly Property min_u_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_u_10m
        End Get
    End Property
    Public Overrides ReadOnly Property max_u_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_u_10m
        End Get
    End Property
    Public Overrides ReadOnly Property us As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _us
        End Get
    End Property
End Class

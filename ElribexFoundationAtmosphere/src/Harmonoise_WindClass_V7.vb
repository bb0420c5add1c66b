''' <summary>
''' Describes wind class V7: number 7, a u_10m range from 3.0 to 6.0, and a fixed us of 0.3, all
''' held as velocity quantities in protected shared fields. The constructor that takes a velocity
''' calls the base constructor first, then throws an Exception when the inherited _u_10m is below
''' 3.0 or above 6.0. The parameterless constructor performs no check. Shared* properties serve the
''' values without an instance, and the overrides return the same fields.
''' </summary>
Public Class Harmonoise_WindClass_V7
    Inherits Harmonoise_WindClass_base
    Protected Shared _number As Integer = 7
    Protected Shared _name As String = "V7"
    Protected Shared _min_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(3.0)
    Protected Shared _max_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(6.0)
    ''' <summary>
    ''' Fixed per class and returned unchanged by us and Shared_us; it does not depend on the
    ''' constructed velocity.
    ''' </summary>
    Protected Shared _us As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.3)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iu As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' The order matters: the base constructor must run first so that _u_10m holds the value
        ' being tested. Bounds are inclusive through strict comparisons, so 3.0 passes here and in
        ' V6, and 6.0 passes here and in V8, while 6.1 throws at the next line.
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

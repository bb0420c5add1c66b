''' <summary>
''' Describes wind class V9: number 9, a u_10m range from 10.0 up to positive infinity, and a fixed
''' us of 0.87, held as velocity quantities in protected shared fields. The constructor with a
''' velocity calls the base constructor and then throws an Exception if the inherited _u_10m is
''' below 10.0 or above the upper bound. The parameterless constructor skips both tests. Shared*
''' properties and the overrides return the same fields.
''' </summary>
Public Class Harmonoise_WindClass_V9
    Inherits Harmonoise_WindClass_base
    Protected Shared _number As Integer = 9
    Protected Shared _name As String = "V9"
    Protected Shared _min_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(10.0)
    ''' <summary>
    ''' Positive infinity makes the range open above, so any finite speed from 10.0 upward lies
    ''' within the bounds.
    ''' </summary>
    Protected Shared _max_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity([Double].PositiveInfinity)
    ''' <summary>
    ''' Fixed per class and returned as is by us and Shared_us.
    ''' </summary>
    Protected Shared _us As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.87)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iu As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' The lower test does all the rejecting for finite values: 9.5 throws here, while 10.0 or
        ' 25.0 pass. The upper test compares against positive infinity, which no finite speed
        ' exceeds.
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

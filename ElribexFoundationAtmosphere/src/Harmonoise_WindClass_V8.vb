''' <summary>
''' Describes wind class V8: number 8, a u_10m range from 6.0 to 10.0, and a fixed us of 0.53, all
''' stored as velocity quantities in protected shared fields. A velocity given to the constructor
''' goes to the base constructor, and the inherited _u_10m is then checked against the range, with
''' an Exception thrown on either side. The parameterless constructor leaves that check out. Shared*
''' and overriding properties read the same fields.
''' </summary>
Public Class Harmonoise_WindClass_V8
    Inherits Harmonoise_WindClass_base
    Protected Shared _number As Integer = 8
    Protected Shared _name As String = "V8"
    Protected Shared _min_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(6.0)
    Protected Shared _max_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(10.0)
    ''' <summary>
    ''' A constant for the class, exposed both with and without an instance; the constructor
    ''' argument has no effect on it.
    ''' </summary>
    Protected Shared _us As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.53)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iu As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' Tests the inherited _u_10m after base construction. For example, 8.0 passes, 5.9 throws
        ' here, and 10.5 throws at the next line; exactly 10.0 passes here and also in V9, whose
        ' minimum is 10.0.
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

''' <summary>
''' Describes windspeed class W1: number 1, with a v_10m range from 0.0 to 1.0, held as velocity
''' quantities in protected shared fields. Constructing with a velocity hands it to the base
''' constructor and then throws an Exception if the inherited _v_10m falls outside the range. The
''' parameterless constructor does no check. Shared* properties read the values without an instance,
''' and the overrides return the same fields.
''' </summary>
Public Class Harmonoise_WindspeedClass_W1
    Inherits Harmonoise_WindspeedClass_base
    Protected Shared _number As Integer = 1
    Protected Shared _name As String = "W1"
    Protected Shared _min_v_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.0)
    Protected Shared _max_v_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(1.0)

    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iv As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iv)
        ' Runs after MyBase.New(iv), so it tests the inherited _v_10m. Both tests are strict, so
        ' 0.0 and 1.0 pass, and 1.0 is also accepted by W2. A negative value such as -0.2 throws
        ' here, and 1.5 throws at the next line.
        If (_v_10m < _min_v_10m) Then Throw New Exception
        If (_v_10m > _max_v_10m) Then Throw New Exception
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
    Public Shared ReadOnly Property SharedMin_v_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Shared ReadOnly Property SharedMax_v_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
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
    Public Overrides ReadOnly Property min_v_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Overrides ReadOnly Property max_v_10m As _
    Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
        End Get
    End Property

End Class

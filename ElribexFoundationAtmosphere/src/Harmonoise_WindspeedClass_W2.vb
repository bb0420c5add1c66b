''' <summary>
''' Describes windspeed class W2: number 2, with a v_10m range from 1.0 to 3.0, held as velocity
''' quantities in protected shared fields. The constructor that takes a velocity passes it to the
''' base constructor, then throws an Exception when the inherited _v_10m is below 1.0 or above 3.0.
''' The parameterless constructor performs no check. Shared* properties and the overrides read the
''' same fields.
''' </summary>
Public Class Harmonoise_WindspeedClass_W2
    Inherits Harmonoise_WindspeedClass_base
    Protected Shared _number As Integer = 2
    Protected Shared _name As String = "W2"
    ''' <summary>
    ''' Unlike the wind classes in this set, this class holds only a range and has no us value.
    ''' </summary>
    Protected Shared _min_v_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(1.0)
    Protected Shared _max_v_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(3.0)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iv As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iv)
        ' The base constructor must run first so that _v_10m holds the value under test. For
        ' example, 2.0 passes, 0.5 throws here and 3.5 at the next line, while exactly 1.0 passes
        ' here and in W1.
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

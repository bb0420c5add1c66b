''' <summary>
''' Describes wind class V5: number 5, a u_10m range from -1.0 to +1.0, and a fixed us value of 0.0,
''' all held as velocity quantities in protected shared fields. The constructor that takes a
''' velocity passes it to the base constructor, then throws an Exception if the inherited _u_10m
''' lies outside the range. The parameterless constructor skips that check. Shared* properties give
''' the class values without an instance, and the overrides return the same fields.
''' </summary>
Public Class Harmonoise_WindClass_V5
    Inherits Harmonoise_WindClass_base
    Protected Shared _number As Integer = 5
    Protected Shared _name As String = "V5"
    ''' <summary>
    ''' The range includes negative values, so a velocity such as -0.5 is accepted.
    ''' </summary>
    Protected Shared _min_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(-1.0)
    Protected Shared _max_u_10m As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(+1.0)
    Protected Shared _us As _
    New Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(0.0)
    Public Sub New()
        MyBase.New()
    End Sub
    Public Sub New(ByVal iu As Basics.PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' Runs after MyBase.New(iu), so it tests the inherited _u_10m rather than iu itself. Both
        ' tests are strict, so the bounds pass: 1.0 is accepted here and also by V6, whose minimum
        ' is 1.0.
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

' Defines three wind speed classes, W3 to W5, each fixed by a number, a name and a range for the
' wind speed at 10 m. Every class keeps these values in its own shared fields and exposes them
' twice: through shared properties usable without an instance, and through overrides of the base
' members for callers holding a base reference. The constructor taking a velocity passes it to the
' base class and then rejects values outside the class range; the parameterless constructor
' performs no check.
Imports Elribex.Foundation.Basics

Public Class Harmonoise_WindspeedClass_W3
    Inherits Harmonoise_WindspeedClass_base

    ''' <summary>
    ''' Shared fields are declared per class, so W3, W4 and W5 each hold their own values even
    ''' though the names match.
    ''' </summary>
    Protected Shared _number As Integer = 3
    Protected Shared _name As String = "W3"
    Protected Shared _min_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(3.0)
    Protected Shared _max_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(6.0)

    ''' <summary>
    ''' Overloads Shared lets W3.SharedNumber be read without creating an object; it returns the
    ''' same field as the instance property number.
    ''' </summary>
    Public Overloads Shared ReadOnly Property SharedNumber As Integer
        Get
            Return _number
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedName As String
        Get
            Return _name
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMin_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMax_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
        End Get
    End Property

    ''' <summary>
    ''' The overrides return the same shared fields, so a Harmonoise_WindspeedClass_base reference
    ''' reports the values of the class it actually holds.
    ''' </summary>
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
    Public Overrides ReadOnly Property min_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property

    Public Overrides ReadOnly Property max_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
        End Get
    End Property

    ''' <summary>
    ''' Creates an object without a speed and without the range check.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Sub New(ByVal iv As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iv)
        ' Both checks are strict, so 3.0 and 6.0 pass here; 6.0 is also accepted by W4, so
        ' neighbouring classes share their bound.
        If Me._v_10m < _min_v_10m Then Throw New Exception
        If Me._v_10m > _max_v_10m Then Throw New Exception
    End Sub

End Class

Public Class Harmonoise_WindspeedClass_W4
    Inherits Harmonoise_WindspeedClass_base

    Protected Shared _number As Integer = 4
    Protected Shared _name As String = "W4"
    ''' <summary>
    ''' W4 starts where W3 ends and runs from 6.0 to 10.0, both bounds accepted.
    ''' </summary>
    Protected Shared _min_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(6.0)
    Protected Shared _max_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(10.0)
    Public Overloads Shared ReadOnly Property SharedNumber As Integer
        Get
            Return _number
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedName As String
        Get
            Return _name
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMin_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMax_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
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
    Public Overrides ReadOnly Property min_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property

    Public Overrides ReadOnly Property max_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
        End Get
    End Property

    Public Sub New()
    End Sub
    Public Sub New(ByVal iv As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iv)
        ' Example: 5.9 fails the first check with a plain Exception, while 10.0 passes both
        ' checks.
        If Me._v_10m < _min_v_10m Then Throw New Exception
        If Me._v_10m > _max_v_10m Then Throw New Exception
    End Sub
End Class

Public Class Harmonoise_WindspeedClass_W5
    Inherits Harmonoise_WindspeedClass_base

    Protected Shared _number As Integer = 5
    Protected Shared _name As String = "W5"
    Protected Shared _min_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(10.0)
    ''' <summary>
    ''' With positive infinity as the upper bound, the second constructor check rejects no finite
    ''' speed, so W5 covers every speed from 10.0 upward.
    ''' </summary>
    Protected Shared _max_v_10m As New PhysicalQuantities.PhysicalQuantityOfDouble_Velocity(Double.PositiveInfinity)
    Public Overloads Shared ReadOnly Property SharedNumber As Integer
        Get
            Return _number
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedName As String
        Get
            Return _name
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMin_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Overloads Shared ReadOnly Property SharedMax_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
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
    Public Overrides ReadOnly Property min_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_v_10m
        End Get
    End Property
    Public Overrides ReadOnly Property max_v_10m As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_v_10m
        End Get
    End Property

    Public Sub New()
    End Sub
    Public Sub New(ByVal iv As PhysicalQuantities.PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iv)
        ' Example: 10.0 is accepted here as well as by W4, while 9.99 throws.
        If Me._v_10m < _min_v_10m Then Throw New Exception
        If Me._v_10m > _max_v_10m Then Throw New Exception
    End Sub
End Class

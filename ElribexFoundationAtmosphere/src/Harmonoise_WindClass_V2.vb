' Describes wind class V2: its class number, name, 10 m wind range from -10.0 to -6.0 and us
' value. Each is held in a Shared field that the base factory reads through the Shared properties,
' and the instance properties return the same values. The speed-taking constructor stores the
' speed through the base class and rejects values outside the range; the parameterless constructor
' leaves the speed Nothing.
Imports Elribex.Foundation.Basics.PhysicalQuantities

Public Class Harmonoise_WindClass_V2
    Inherits Harmonoise_WindClass_base

#Region "I_Wind"
    Protected Shared _number As Integer = 2
    Public Shared ReadOnly Property SharedNumber As Integer
        Get
            Return _number
        End Get
    End Property
    Public Overrides ReadOnly Property number As Integer
        Get
            Return _number
        End Get
    End Property
    Protected Shared _name As String = "V2"
    Public Shared ReadOnly Property SharedName As String
        Get
            Return _name
        End Get
    End Property
    Public Overrides ReadOnly Property name As String
        Get
            Return _name
        End Get
    End Property

    ''' <summary>
    ''' -10.0 is also V1's maximum; CreateInstance assigns that exact value to V2.
    ''' </summary>
    Protected Shared _min_u_10m As PhysicalQuantityOfDouble_Velocity = New PhysicalQuantityOfDouble_Velocity(-10.0)
    Public Shared ReadOnly Property SharedMin_u_10m As PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_u_10m
        End Get
    End Property
    Public Overrides ReadOnly Property min_u_10m As PhysicalQuantityOfDouble_Velocity
        Get
            Return _min_u_10m
        End Get
    End Property
    ''' <summary>
    ''' -6.0 is also V3's minimum; CreateInstance sends that exact value on to V3.
    ''' </summary>
    Protected Shared _max_u_10m As PhysicalQuantityOfDouble_Velocity = New PhysicalQuantityOfDouble_Velocity(-6.0)
    Public Shared ReadOnly Property SharedMax_u_10m As PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_u_10m
        End Get
    End Property
    Public Overrides ReadOnly Property max_u_10m As PhysicalQuantityOfDouble_Velocity
        Get
            Return _max_u_10m
        End Get
    End Property

    Protected Shared _us As PhysicalQuantityOfDouble_Velocity = New PhysicalQuantityOfDouble_Velocity(-0.53)
    Public Shared ReadOnly Property Shared_us As PhysicalQuantityOfDouble_Velocity
        Get
            Return _us
        End Get
    End Property
    Public Overrides ReadOnly Property us As PhysicalQuantityOfDouble_Velocity
        Get
            Return _us
        End Get
    End Property

#End Region

#Region "Constructors"
    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal iu As PhysicalQuantityOfDouble_Velocity)
        MyBase.New(iu)
        ' The checks are inclusive: -7.0 passes both, while -5.0 fails the upper check and throws
        ' a plain Exception.
        If _u_10m < _min_u_10m Then Throw New Exception
        If _u_10m > _max_u_10m Then Throw New Exception
    End Sub
#End Region

End Class

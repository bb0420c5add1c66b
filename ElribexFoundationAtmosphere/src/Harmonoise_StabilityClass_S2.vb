''' <summary>
''' Describes stability class S2 as fixed data: number 2, daytime only, with a cloud cover range of
''' 3 to 5 octas. The protected shared fields are the single source of these values. Shared*
''' properties expose them without an instance, and the base-class overrides return the same fields,
''' so either route reads identical values.
''' </summary>
Public Class Harmonoise_StabilityClass_S2
    Inherits Harmonoise_StabilityClass_base
    Protected Shared _number As Integer = 2
    Protected Shared _name As String = "S2"
    ''' <summary>
    ''' Daytime and nighttime are set opposite to each other here; in this set only S4 and S5 carry
    ''' the nighttime flag.
    ''' </summary>
    Protected Shared _daytime As Boolean = True
    Protected Shared _nighttime As Boolean = False
    ''' <summary>
    ''' 3 to 5 begins right after S1's upper bound of 2 and ends just below S3's lower bound of 6.
    ''' </summary>
    Protected Shared _min_cloudcover_in_octas As Integer = 3
    Protected Shared _max_cloudcover_in_octas As Integer = 5
    Public Sub New()
        MyBase.New()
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
    Public Shared ReadOnly Property SharedDaytime As Boolean
        Get
            Return _daytime
        End Get
    End Property
    Public Shared ReadOnly Property SharedNighttime As Boolean
        Get
            Return _nighttime
        End Get
    End Property
    Public Shared ReadOnly Property SharedMin_cloudcover_in_octas As Integer
        Get
            Return _min_cloudcover_in_octas
        End Get
    End Property
    Public Shared ReadOnly Property SharedMax_cloudcover_in_octas As Integer
        Get
            Return _max_cloudcover_in_octas
        End Get
    End Property
    ''' <summary>
    ''' Lets code that holds a Harmonoise_StabilityClass_base reference get 2 back without knowing
    ''' the concrete type.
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
    Public Overrides ReadOnly Property daytime As Boolean
        Get
            Return _daytime
        End Get
    End Property
    Public Overrides ReadOnly Property nighttime As Boolean
        Get
            Return _nighttime
        End Get
    End Property
    Public Overrides ReadOnly Property min_cloudcover_in_octas As Integer
        Get
            Return _min_cloudcover_in_octas
        End Get
    End Property
    Public Overrides ReadOnly Property max_cloudcover_in_octas As Integer
        Get
            Return _max_cloudcover_in_octas
        End Get
    End Property

End Class

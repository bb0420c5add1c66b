''' <summary>
''' Describes stability class S3 as fixed data: number 3, daytime only, with a cloud cover range of
''' 6 to 8 octas. All values sit in protected shared fields. The Shared* properties read them
''' without an instance, and the overrides return the same fields, so the two views always agree.
''' </summary>
Public Class Harmonoise_StabilityClass_S3
    Inherits Harmonoise_StabilityClass_base
    Protected Shared _number As Integer = 3
    Protected Shared _name As String = "S3"
    Protected Shared _daytime As Boolean = True
    Protected Shared _nighttime As Boolean = False
    ''' <summary>
    ''' 6 to 8 starts right after S2's upper bound of 5; 8 octas is the top of the octa scale, so no
    ''' daytime class lies above it.
    ''' </summary>
    Protected Shared _min_cloudcover_in_octas As Integer = 6
    Protected Shared _max_cloudcover_in_octas As Integer = 8
    ''' <summary>
    ''' Takes no arguments and validates nothing, unlike the wind and windspeed classes in this set,
    ''' whose constructors with a velocity argument check a range.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Usable without an instance, for example when comparing class numbers before choosing one to
    ''' construct.
    ''' </summary>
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

''' <summary>
''' Describes stability class S5 as fixed data: number 5, nighttime only, with a cloud cover range
''' of 0 to 4 octas. The values live in protected shared fields. Shared* properties expose them
''' without an instance, and the overriding properties return the same fields, so the two views
''' cannot differ.
''' </summary>
Public Class Harmonoise_StabilityClass_S5
    Inherits Harmonoise_StabilityClass_base
    Protected Shared _number As Integer = 5
    Protected Shared _name As String = "S5"
    ''' <summary>
    ''' Marked nighttime and not daytime, like S4 and unlike S1 to S3.
    ''' </summary>
    Protected Shared _daytime As Boolean = False
    Protected Shared _nighttime As Boolean = True
    ''' <summary>
    ''' 0 to 4 sits just below S4's 5 to 8, so the two nighttime classes span 0 to 8 octas between
    ''' them; for example, 4 octas lies within S5's bounds and 5 octas within S4's.
    ''' </summary>
    Protected Shared _min_cloudcover_in_octas As Integer = 0
    Protected Shared _max_cloudcover_in_octas As Integer = 4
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
    ''' Returns 5 through the base type, matching SharedNumber.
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

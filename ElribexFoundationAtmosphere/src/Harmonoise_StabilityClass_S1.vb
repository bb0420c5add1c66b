''' <summary>
''' Describes stability class S1 as fixed data: number 1, flagged for daytime and not for nighttime,
''' with a cloud cover range of 0 to 2 octas. Each value is held once in a protected shared field.
''' The Shared* properties read those fields without an instance, and the overriding properties
''' return the same fields, so both routes always report the same values.
''' </summary>
Public Class Harmonoise_StabilityClass_S1
    Inherits Harmonoise_StabilityClass_base
    Protected Shared _number As Integer = 1
    Protected Shared _name As String = "S1"
    Protected Shared _daytime As Boolean = True
    Protected Shared _nighttime As Boolean = False
    ''' <summary>
    ''' Among the daytime classes in this set, S1 (0 to 2), S2 (3 to 5) and S3 (6 to 8) follow on
    ''' from one another across the 0 to 8 octa scale.
    ''' </summary>
    Protected Shared _min_cloudcover_in_octas As Integer = 0
    Protected Shared _max_cloudcover_in_octas As Integer = 2
    ''' <summary>
    ''' Takes no arguments and checks nothing; every value the class reports comes from the shared
    ''' fields, not from instance data.
    ''' </summary>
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

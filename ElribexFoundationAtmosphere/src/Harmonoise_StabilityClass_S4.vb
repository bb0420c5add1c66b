''' <summary>
''' Describes stability class S4 as fixed data: number 4, nighttime only, with a cloud cover range
''' of 5 to 8 octas. The values live in protected shared fields. Shared* properties read them
''' without an instance, and the overriding properties return the same fields, so both routes give
''' the same answers.
''' </summary>
Public Class Harmonoise_StabilityClass_S4
    Inherits Harmonoise_StabilityClass_base
    Protected Shared _number As Integer = 4
    Protected Shared _name As String = "S4"
    ''' <summary>
    ''' The flags are the reverse of S1 to S3: this class is marked nighttime, not daytime.
    ''' </summary>
    Protected Shared _daytime As Boolean = False
    Protected Shared _nighttime As Boolean = True
    ''' <summary>
    ''' 5 to 8 overlaps S2's 3 to 5 at 5 octas, but S2 is daytime only, so the flags tell them
    ''' apart; among the nighttime classes it follows S5's 0 to 4.
    ''' </summary>
    Protected Shared _min_cloudcover_in_octas As Integer = 5
    Protected Shared _max_cloudcover_in_octas As Integer = 8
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
    ''' Lets code holding a Harmonoise_StabilityClass_base reference get 4 back without knowing the
    ''' concrete type.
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

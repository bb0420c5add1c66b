Option Strict On
Imports Elribex.Foundation.Cartographics.Peano
Imports Polenter.Serialization

''' <summary>
''' Das peanoMap-oject enthält alle umzurechnenden Mapelemente sowie alle mit 
''' der Peano-Raumfüllungskurve gefüllten Peano-Koordinaten für die kleinste gemeinsame
''' Einheit, also für das rechteckige Quadrat auf der UTM-Ebene.
''' Bei geringer auflösung der Peano-Kurve, also bei einem entsprechend großen Wert von p
''' könnte sich die Anzahl mapzeilen und mapspalten auf 1 reduzieren. In dem Fall enthält 
''' peanoMap also genau eine peanoMapRow und genau eine peanoMapColumn mit jeweils einer 
''' peanoMapSection.
''' </summary>
''' <remarks></remarks>
Public Class Map
    Implements IMapForProduction


    ''' <summary>
    ''' SharpSerializer skips this property, so a deserialized Map has Sections = Nothing. Only
    ''' PeanoPrecision and ZoomLevel are written.
    ''' </summary>
    <ExcludeFromSerialization()> Public Property Sections As List(Of MapSection) Implements IMapForProduction.Sections
    Public Property PeanoPrecision As PrecisionOfPeano Implements IMap.PeanoPrecision
    Public Property ZoomLevel As Integer Implements IMap.ZoomLevel

    ''' <summary>
    ''' Defaults are precision P3_90625m and zoom level 0. Sections stays Nothing when no list is
    ''' passed.
    ''' </summary>
    Friend Sub New(Optional peanoMapSections As List(Of MapSection) = Nothing,
                   Optional pp As PrecisionOfPeano = PrecisionOfPeano.P3_90625m,
                   Optional zl As Integer = 0)
        If peanoMapSections IsNot Nothing Then
            Sections = peanoMapSections
        End If
        PeanoPrecision = pp
        Me.ZoomLevel = zl
    End Sub

    ''' <summary>
    ''' SharpSerializer needs a public parameterless constructor to rebuild instances. This one
    ''' leaves PeanoPrecision at the enum's zero value, not P3_90625m, and ZoomLevel at 0.
    ''' </summary>
    Public Sub New()
    End Sub

End Class

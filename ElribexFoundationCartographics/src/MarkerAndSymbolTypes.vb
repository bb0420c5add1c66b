''' <summary>
''' Enumerations naming the marker bitmaps, symbol meanings, symbol kinds, tooltip shapes and map
''' marker styles used for map labeling. Each enum numbers its members implicitly from 0, so "none"
''' or the first member is the default value of an unset field.
''' </summary>
Public Enum MarkerBMP
    none   ' noch nicht definiert 
    roter_Kreis_klein
    Immissionsort_klein
    blaues_Quadrat_klein
    Flagge_klein
    Flagge_gross
    gelber_Kreis_klein
    Schallquelle_klein
    Schallquelle_groß
    Anlagenbezugspunkt
    Schießbahnbezugspunkt
    Microphon
End Enum

Namespace MapLabeling
    ''' <summary>
    ''' Same names in the same order as the top-level MarkerBMP, so their numbers match, but it is a
    ''' separate type that needs an explicit cast, and both lists must change together to stay
    ''' aligned.
    ''' </summary>
    Public Enum MarkerBMP
        none   ' noch nicht definiert 
        roter_Kreis_klein
        Immissionsort_klein
        blaues_Quadrat_klein
        Flagge_klein
        Flagge_gross
        gelber_Kreis_klein
        Schallquelle_klein
        Schallquelle_groß
        Anlagenbezugspunkt
        Schießbahnbezugspunkt
        Microphon
    End Enum

    ''' <summary>
    ''' Fewer members than MarkerBMP, so numbers differ by name: Flagge_klein is 2 here but 4 in
    ''' MarkerBMP.
    ''' </summary>
    Public Enum SymbolMeaning
        none   ' noch nicht definiert 
        Immissionsort
        Flagge_klein
        Flagge_gross
        Schallquelle_klein
        Schallquelle_groß
        Anlagenbezugspunkt
        Schießbahnbezugspunkt
        Microphon
    End Enum

    Public Enum SymbolType
        Text
        Vector
        Meaning
    End Enum
End Namespace


Public Enum ToolTipShape
    Rechteck
    Schild
    Blase
End Enum


''' <summary>
''' Mögliche Marker für AddMarker(
''' For Google Maps Markers see markers: http://code.google.com/p/google-maps-icons/
''' </summary>
Public Enum MarkerGoogleType
    ''' <summary>
    ''' 0, the default when no marker style is chosen.
    ''' </summary>
    none
    arrow
    blue
    blue_small
    blue_dot
    blue_pushpin
    brown_small
    gray_small
    green
    green_small
    green_dot
    green_pushpin
    green_big_go
    yellow
    yellow_small
    yellow_dot
    yellow_big_pause
    yellow_pushpin
    lightblue
    lightblue_dot
    lightblue_pushpin
    orange
    orange_small
    orange_dot
    pink
    pink_dot
    pink_pushpin
    purple
    purple_small
    purple_dot
    purple_pushpin
    red
    red_small
    red_dot
    red_pushpin
    red_big_stop
    black_small
    white_small
End Enum

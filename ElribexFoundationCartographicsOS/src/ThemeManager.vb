' Declares an interface for objects exposing member areas, plus enumerations naming a north-arrow
' corner, a forest kind, a theme's geometry kind and a map theme.
Imports Elribex.Foundation.Cartographics.OSM.Elements

Public Interface IMapThemeObject
    ReadOnly Property Areas As OSMMemberAreas
End Interface

Public Enum NorthArrowPosition
    none
    UL
    LL
    UR
    LR
End Enum

Public Enum ForestTypes
    unknown
    coniferous
    deciduous
    mixed
End Enum

Public Enum ThemeShapeType
    Point
    Line
    Area
End Enum

Public Enum OSMMapTheme
    unknown
    Forest
    Lake
    Stream
    Street
    ThroughRoad
    ResidentialArea
    CommercialArea
    IndustrialArea
    MilitaryArea
End Enum

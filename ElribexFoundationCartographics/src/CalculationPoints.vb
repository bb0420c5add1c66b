''' <summary>
''' Members take implicit values from 0 in declaration order, so inserting or moving one
''' renumbers all that follow.
''' </summary>
Public Enum CalculationLineType
    unspecified
    ''' <summary>
    ''' Rosensektor
    ''' </summary>
    RoseSector
    ''' <summary>
    ''' Windsektor VDI 3745
    ''' </summary>
    WindSectorVDI3745
    ''' <summary>
    ''' verwendet im Verkehr Berechnung RLS
    ''' </summary>
    Route
    ''' <summary>
    ''' RLS Schiessbahn-Bereichssichtlinie
    ''' </summary>
    RangeLine
    ''' <summary>
    ''' GPX=Globlal-Positionsystem
    ''' </summary>
    GPXRoute
    ''' <summary>
    ''' Schallkegel von Geschfz.-Aufstellungspunkt zum Ziel
    ''' </summary>
    ShootingSector
    ''' <summary>
    ''' Immi-Punkt zu EmissionPoint-Punkt
    ''' </summary>
    ImmiLine
End Enum


''' <summary>
''' Values are implicit from 0 in declaration order, so new members belong at the end to keep
''' existing numbers unchanged.
''' </summary>
Public Enum CalculationPointType
    unspecified
    Immissionpoint
    FiringPosition
    Target
    ''' <summary>
    ''' Wert in Metern, kein Index
    ''' </summary>
    Georeference
    ''' <summary>
    ''' Wert in Metern, kein Index
    ''' </summary>
    Zone
    ''' <summary>
    ''' Schießbahn-Bereich-Punkt
    ''' </summary>
    RangeSBP
    WindroseSector
    MeasuringPoint
    EmissionPoint
    ContourFlag
    ''' <summary>
    ''' Anlagenbezugspunkt
    ''' </summary>
    InstallationABP
    ''' <summary>
    ''' Anlagen-Definition-Punkt
    ''' </summary>
    Installation
    ''' <summary>
    ''' Routen-Weg-Punkt
    ''' </summary>
    RouteWayPoint
    ''' <summary>
    ''' Straßen-Weg-Punkt
    ''' </summary>
    LineWayPoint
    ''' <summary>
    ''' Flächen definierender Punkt vor der Optimierung (RMM 1503 - Diskussion)
    ''' </summary>
    AreaShapePoint
    ''' <summary>
    ''' Immi-Punkt nach Optimierung
    ''' </summary>
    OptimizedImmissionPoint
    ''' <summary>
    ''' Flächenmuster-Punkt
    ''' </summary>
    SamplePointArea
    ''' <summary>
    ''' Wegmuster-Punkt
    ''' </summary>
    SamplePointWay
End Enum



''' <summary>
''' PointCollection is 0 and is the default for an unset field of this type.
''' </summary>
Public Enum CalculationPointGroupType
    PointCollection
    unspecified_Line
    unspecified_Area
End Enum


''' <summary>
''' unspecified is 0, the default for an unset field, and the rest follow in declaration order.
''' </summary>
Public Enum CalculationPolygonType
    unspecified
    ''' <summary>
    ''' Schießbahn-Bereichsfläche abgedeckendt von Flächen = Schuss-Areas = Schuß-Areas
    ''' </summary>
    RangeArea
    ''' <summary>
    ''' Pegel-Kontur
    ''' </summary>
    LevelContour
    ''' <summary>
    ''' Bewertungsfläche (zu überprüfende Fläche)
    ''' </summary>
    ImmissionArea
    ''' <summary>
    ''' von Schießbahn abzudeckende Gesamt-Sicherheitsfläche (Ein-Bahn Projekte)
    ''' </summary>
    RangeSafeArea
    ''' <summary>
    ''' Fläche zur Kontur-Beschriftung genutzt
    ''' </summary>
    GPXArea
End Enum

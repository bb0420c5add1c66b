' Holds one map section: its source map, the section's bounding box in the source map, its box in
' the Peano map and a box made of vector-layer points. The properties are plain and settable, and
' no checks are made between them.
Option Strict On
Imports Elribex.Foundation.Geometry.TwoD.Class

''' <summary>
''' A peanoMapSection for the class peano map. 
''' </summary>
''' <remarks>
''' </remarks>
Public Class MapSection
    Implements IMapSection

    Public Property SourceMap As ISourceMap Implements IMapSection.SourceMap
    Public Property SourceMapSectionBoundingBox As BoundingBox(Of Point) Implements IMapSection.SourceMapSectionBoundingBox
    Public Property PeanoMapSectionBoundingBox As BoundingBox(Of Point) Implements IMapSection.PeanoMapSectionBoundingBox
    Public Property BoundingBox As BoundingBox(Of VectorLayerPoint) Implements IMapSection.BoundingBox

    ''' <summary>
    ''' Every argument is optional. A Nothing argument leaves its property at Nothing, so New()
    ''' gives an empty section that can be filled later through the setters.
    ''' </summary>
    Public Sub New(Optional pcMap As SourceMap = Nothing,
                   Optional pcMapBB As BoundingBox(Of Point) = Nothing,
                   Optional peanoMapBB As BoundingBox(Of Point) = Nothing,
                   Optional mapSectionBoundingBox As BoundingBox(Of VectorLayerPoint) = Nothing)
        If pcMap IsNot Nothing Then
            SourceMap = pcMap
        End If
        If pcMapBB IsNot Nothing Then
            SourceMapSectionBoundingBox = pcMapBB
        End If

        If peanoMapBB IsNot Nothing Then
            PeanoMapSectionBoundingBox = peanoMapBB
        End If
        If mapSectionBoundingBox IsNot Nothing Then
            Me.BoundingBox = mapSectionBoundingBox
        End If
    End Sub

End Class

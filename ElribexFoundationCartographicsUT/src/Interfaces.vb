' Defines the small data carriers used by layer sets: a generic four-corner bounding box, a layer
' described by Peano precision and zoom level, and an immutable bundle of KML styles and
' geometries. BoundingBox guarantees that its corners are never Nothing, which lets callers such
' as DataLayerSet set coordinates on the corners right after construction. KMLData checks its
' required arrays once in the constructor and then exposes them only through read-only fields.
Imports Elribex.Foundation.Cartographics.Peano

Public Class BoundingBox(Of T As {Class, New})
    Implements IBoundingBox(Of T)
    Property LowerLeft As T Implements IBoundingBox(Of T).LowerLeft
        Get
            Return _lowerLeft
        End Get
        Set(value As T)
            ' Assigning Nothing is silently ignored, so the previous corner object is kept; the
            ' other three setters behave the same way.
            If Not value Is Nothing Then _lowerLeft = value
        End Set
    End Property
    Property LowerRight As T Implements IBoundingBox(Of T).LowerRight
        Get
            Return _lowerRight
        End Get
        Set(value As T)
            If Not value Is Nothing Then _lowerRight = value
        End Set
    End Property
    Property UpperRight As T Implements IBoundingBox(Of T).UpperRight
        Get
            Return _upperRight
        End Get
        Set(value As T)
            If Not value Is Nothing Then _upperRight = value
        End Set
    End Property
    Property UpperLeft As T Implements IBoundingBox(Of T).UpperLeft
        Get
            Return _upperLeft
        End Get
        Set(value As T)
            If Not value Is Nothing Then _upperLeft = value
        End Set
    End Property
    ''' <summary>
    ''' Each corner starts as a fresh instance of T, created before any constructor body runs.
    ''' Combined with the setters ignoring Nothing, this means no corner can ever be Nothing.
    ''' </summary>
    Protected _lowerLeft As New T
    Protected _lowerRight As New T
    Protected _upperRight As New T
    Protected _upperLeft As New T

    Public Sub New(Optional ll As T = Nothing,
                   Optional lr As T = Nothing,
                   Optional ur As T = Nothing,
                   Optional ul As T = Nothing)
        If Not ll Is Nothing Then Me.LowerLeft = ll
        If Not lr Is Nothing Then Me.LowerRight = lr
        If Not ur Is Nothing Then Me.UpperRight = ur
        If Not ul Is Nothing Then Me.UpperLeft = ul
    End Sub
    ''' <summary>
    ''' Because T is a class, the corners are taken by reference, so the new box shares its corner
    ''' objects with the source. A Nothing source leaves four fresh default corners.
    ''' </summary>
    Public Sub New(sourceBoundingBox As IBoundingBox(Of T))
        If Not sourceBoundingBox Is Nothing Then
            Me.LowerLeft = sourceBoundingBox.LowerLeft
            Me.LowerRight = sourceBoundingBox.LowerRight
            Me.UpperRight = sourceBoundingBox.UpperRight
            Me.UpperLeft = sourceBoundingBox.UpperLeft
        End If
    End Sub
    Sub New()
    End Sub
End Class

''' <summary>
''' Contains informations concerning the bounding box and building materials for equally-ranked data and elevation maps that contains any data in a certain layer-directory
''' </summary>
Public Class DataLayer
    Implements IDataLayer

    Property PeanoPrecision As PrecisionOfPeano Implements IDataLayer.PeanoPrecision
    Property ZoomLevel As Integer Implements IDataLayer.ZoomLevel
    ''' <summary>
    ''' A layer built without arguments gets P0_9765625m and zoom level 0.
    ''' </summary>
    Friend Sub New(Optional pp As PrecisionOfPeano = PrecisionOfPeano.P0_9765625m, Optional zl As Integer = 0)
        Me.PeanoPrecision = pp
        Me.ZoomLevel = zl
    End Sub
    ''' <summary>
    ''' Gives the same result as calling the Friend constructor with no arguments, because ZoomLevel
    ''' keeps its default of 0.
    ''' </summary>
    Sub New()
        Me.PeanoPrecision = PrecisionOfPeano.P0_9765625m
    End Sub
End Class

Public Class KMLData
    Public ReadOnly Id As String
    Public ReadOnly Name As String
    Public ReadOnly Styles As KMLStyle()
    Public ReadOnly Polygons As KMLLineGeometry()
    Public ReadOnly CutOuts As KMLLineGeometry()
    Public ReadOnly Lines As KMLLineGeometry()

    Public Sub New(id As String, name As String, kmlStyles As KMLStyle(), polygons As KMLLineGeometry(), kmlLines As KMLLineGeometry(), Optional cutOuts As KMLLineGeometry() = Nothing)
        ' Styles, polygons and lines must all be non-Nothing, or an ArgumentException is thrown
        ' and no field is set. Id, name and cutOuts may be Nothing. The arrays are stored by
        ' reference, not copied.
        If Not kmlStyles Is Nothing And Not polygons Is Nothing And Not kmlLines Is Nothing Then
            Me.Id = id
            Me.Name = name
            Me.Styles = kmlStyles
            Me.Polygons = polygons
            Me.CutOuts = cutOuts
            Me.Lines = kmlLines
        Else
            Throw New ArgumentException()
        End If
    End Sub
End Class

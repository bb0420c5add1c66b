' Describes one source map: its name, file name, three bounding boxes (plane Point, geodetic and
' UTM plane) and four lists of doubles named CL, RP, LC and PR. Each public property is typed as
' an interface, but its setter accepts only the matching concrete class, BoundingBox(Of T) or
' List(Of Double). The setter throws ArgumentException for Nothing or for any other
' implementation, so the protected fields can stay typed as the concrete classes. Each box and
' list starts empty when the object is created. The constructor replaces only those whose
' arguments are not Nothing, and it does so through the same checking setters.
Option Strict On
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports Elribex.Foundation.Geometry.TwoD.Class

Public Class SourceMap
    Implements ISourceMap

    ''' <summary>
    ''' Gets or sets the name of the sourcemap
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Name As String Implements ISourceMap.Name
    ''' <summary>
    ''' Gets or sets the BoundingBox of the map
    ''' </summary>
    ''' <remarks></remarks>
    Protected _pcMapBoundingBox As New BoundingBox(Of Point)
    ''' <summary>
    ''' The getter returns the stored box itself, so changes a caller makes to it are seen by this
    ''' object.
    ''' </summary>
    Public Property PCMapBoundingBox As IBoundingBox(Of Point) Implements ISourceMap.PCMapBoundingBox
        Get
            Return _pcMapBoundingBox
        End Get
        Set(value As IBoundingBox(Of Point))
            ' A different class that implements IBoundingBox(Of Point) fails the TypeOf test and
            ' is rejected like Nothing. The same rule holds for the other two boxes.
            If value IsNot Nothing AndAlso TypeOf value Is BoundingBox(Of Point) Then
                _pcMapBoundingBox = CType(value, BoundingBox(Of Point))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The geodetic box holds GeodeticPoint corners, while the UTM box below holds PlanePoint
    ''' corners.
    ''' </summary>
    Protected _geodeticBoundingBox As New BoundingBox(Of GeodeticPoint)
    Public Property GeodeticBoundingBox As IBoundingBox(Of GeodeticPoint) Implements ISourceMap.GeodeticBoundingBox
        Get
            Return _geodeticBoundingBox
        End Get
        Set(value As IBoundingBox(Of GeodeticPoint))
            If value IsNot Nothing AndAlso TypeOf value Is BoundingBox(Of GeodeticPoint) Then
                _geodeticBoundingBox = CType(value, BoundingBox(Of GeodeticPoint))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property
    Protected _utmBoundingBox As New BoundingBox(Of PlanePoint)

    Public Property UTMBoundingBox As IBoundingBox(Of PlanePoint) Implements ISourceMap.UTMBoundingBox
        Get
            Return _utmBoundingBox
        End Get
        Set(value As IBoundingBox(Of PlanePoint))
            If value IsNot Nothing AndAlso TypeOf value Is BoundingBox(Of PlanePoint) Then
                _utmBoundingBox = CType(value, BoundingBox(Of PlanePoint))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property

    ''' <summary>
    ''' The four parameter lists follow one pattern: each field starts as an empty List(Of Double),
    ''' so a getter called before any set returns an empty list, not Nothing.
    ''' </summary>
    Protected _cl As New List(Of Double)
    Public Property CL As IReadOnlyList(Of Double) Implements ISourceMap.CL
        Get
            Return _cl
        End Get
        Set(value As IReadOnlyList(Of Double))
            ' Only a List(Of Double) is accepted. An array or a ReadOnlyCollection(Of Double) also
            ' implements IReadOnlyList(Of Double), yet the setter rejects it with
            ' ArgumentException.
            If value IsNot Nothing AndAlso TypeOf value Is List(Of Double) Then
                _cl = CType(value, List(Of Double))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property
    Protected _rp As List(Of Double) = New List(Of Double)
    Public Property RP As IReadOnlyList(Of Double) Implements ISourceMap.RP
        Get
            Return _rp
        End Get
        Set(value As IReadOnlyList(Of Double))
            ' The setter keeps the caller's List instance itself, so later changes the caller
            ' makes to that list show through RP.
            If value IsNot Nothing AndAlso TypeOf value Is List(Of Double) Then
                _rp = CType(value, List(Of Double))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property
    Protected _lc As New List(Of Double)
    Public Property LC As IReadOnlyList(Of Double) Implements ISourceMap.LC
        Get
            Return _lc
        End Get
        Set(value As IReadOnlyList(Of Double))
            If value IsNot Nothing AndAlso TypeOf value Is List(Of Double) Then
                _lc = CType(value, List(Of Double))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property
    Protected _pr As New List(Of Double)
    Public Property PR As IReadOnlyList(Of Double) Implements ISourceMap.PR
        Get
            Return _pr
        End Get
        Set(value As IReadOnlyList(Of Double))
            If value IsNot Nothing AndAlso TypeOf value Is List(Of Double) Then
                _pr = CType(value, List(Of Double))
            Else
                Throw New ArgumentException()
            End If
        End Set
    End Property
    ''' <summary>
    ''' FileName is not part of ISourceMap. It can only be set inside this assembly, for example
    ''' through the constructor.
    ''' </summary>
    Friend Property FileName As String

    ''' <summary>
    ''' The constructor is Friend, so only code in this assembly can create a SourceMap. Every
    ''' argument is optional.
    ''' </summary>
    Friend Sub New(Optional mapName As String = Nothing, Optional fName As String = Nothing,
                   Optional pcmapBB As BoundingBox(Of Point) = Nothing,
                   Optional geodeticBB As BoundingBox(Of GeodeticPoint) = Nothing,
                   Optional utmBB As BoundingBox(Of PlanePoint) = Nothing,
                   Optional clParams As List(Of Double) = Nothing,
                   Optional rpParams As List(Of Double) = Nothing,
                   Optional lcParams As List(Of Double) = Nothing,
                   Optional prParams As List(Of Double) = Nothing)
        ' Name and FileName are assigned even when the argument is Nothing, unlike the boxes and
        ' lists, which keep their empty defaults when their argument is Nothing.
        Name = mapName
        FileName = fName
        ' Each assignment goes through the property setter, so passing a non-Nothing box of
        ' another class still throws ArgumentException here.
        If pcmapBB IsNot Nothing Then
            PCMapBoundingBox = pcmapBB
        End If

        If geodeticBB IsNot Nothing Then
            GeodeticBoundingBox = geodeticBB
        End If
        If utmBB IsNot Nothing Then
            UTMBoundingBox = utmBB
        End If

        ' The lists are assigned through their setters as well, so each one is held by reference
        ' and not copied.
        If clParams IsNot Nothing Then
            CL = clParams
        End If
        If rpParams IsNot Nothing Then
            RP = rpParams
        End If
        If lcParams IsNot Nothing Then
            LC = lcParams
        End If
        If prParams IsNot Nothing Then
            PR = prParams
        End If

    End Sub

End Class

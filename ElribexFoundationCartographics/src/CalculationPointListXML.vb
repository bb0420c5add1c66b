''' <summary>
''' Saves a list of calculation points, map pictures and a geographic reference to an indented XML
''' file and reads such a file back. Writing runs from SavePointListToXMLFile through
''' OpenXMLDocumentForPointList, which keeps the writer in an instance field, then
''' WriteElementPointList and CloseXMLDocument, in that order. Reading runs from LoadPointList or
''' LoadPictureList through the matching ReadElement function into ReadFile. ReadFile fills the
''' shared PointList and PictureList fields and rebuilds the geographic reference; each load parses
''' the whole file, but the caller gets only one of the two lists. Failures are reported through a
''' ByRef ErrorStatus code that GetErrorMessage turns into German text.
''' </summary>
Public Class CalculationPointListXML

    ''' <summary>
    ''' Filled only by ReadFile, which assigns a new list on every call, so a list already returned
    ''' to a caller is not cleared by a later read; the write path never touches it.
    ''' </summary>
    Private Shared PointList As List(Of CalculationPoint) = New List(Of CalculationPoint)
    ''' <summary>
    ''' Same lifetime as PointList, holding the pictures of the most recent read.
    ''' </summary>
    Private Shared PictureList As List(Of MapPicture) = New List(Of MapPicture)
    ''' <summary>
    ''' Set by OpenXMLDocumentForPointList and used afterwards by SavePointListToXMLFile and
    ''' CloseXMLDocument; stays Nothing if opening failed.
    ''' </summary>
    Private myXMLWriter As System.Xml.XmlWriter = Nothing
    Private _Count As Int32 = 0
    Private myErrorStatus As Int32 = 0

    ''' <summary>
    ''' Creates the output file with indented output and keeps the writer for the later calls. Any
    ''' exception from creating the writer, such as an unusable path, becomes False with ErrorStatus
    ''' set to -2, which GetErrorMessage reports as a file that can't be opened for writing.
    ''' </summary>
    Public Function OpenXMLDocumentForPointList(ByVal Filename As String, Optional ByRef ErrorStatus As Int32 = 0) As Boolean

        Try
            Dim myXMLSettings As System.Xml.XmlWriterSettings = New System.Xml.XmlWriterSettings
            With myXMLSettings
                .Indent = True
                .NewLineOnAttributes = True
            End With
            myXMLWriter = System.Xml.XmlWriter.Create(Filename, myXMLSettings)
            Return True
        Catch
            ErrorStatus = -2
            Return False
        End Try
    End Function

    Public ReadOnly Property Count() As Int32
        Get
            Return _Count
        End Get
    End Property

    ''' <summary>
    ''' Any exception is turned into False instead of propagating, including the one raised when no
    ''' writer was ever opened.
    ''' </summary>
    Public Function CloseXMLDocument() As Boolean

        Try
            With myXMLWriter
                ' WriteElementPointList closes the root element itself; WriteEndDocument closes
                ' only what is still open, so the writer is flushed and closed.
                .WriteEndDocument()
                .Flush()
                .Close()
                Return True
            End With
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Writes one NamedPointList element with Documentation, GeoReference, Pointlist and Pictures
    ''' children to a writer the caller has positioned, and leaves the writer open. The PointList
    ''' and PictureList parameters hide the shared fields of the same names, so only the caller's
    ''' lists are written. Element names and the order of fields inside Point and Picture must match
    ''' the Case labels in ReadFile. The return value is always -1 and ErrorStatus is not changed
    ''' here.
    ''' </summary>
    Public Shared Function WriteElementPointList(ByVal Writer As System.Xml.XmlWriter, ByVal PointList As List(Of CalculationPoint), ByVal PictureList As List(Of MapPicture), ByVal GeoReference As GeoReferencePoint, ByVal Name As String, ByVal Remark As String, ByVal FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0) As Int32

        Dim myXML As System.Xml.XmlWriter = Writer

        With myXML

            .WriteStartElement("NamedPointList")

            '#### Documentation
            .WriteStartElement("Documentation")
            ' FileType, ListName and ListRemark come back through ReadFile's ByRef arguments;
            ' SaveDate is written but not read back.
            .WriteStartElement("FileType")
            .WriteValue(FileTypeIndicator)
            .WriteEndElement()
            .WriteStartElement("ListName")
            .WriteValue(Name)
            .WriteEndElement()
            .WriteStartElement("ListRemark")
            .WriteValue(Remark)
            .WriteEndElement()
            .WriteStartElement("SaveDate")
            .WriteValue(Now)
            .WriteEndElement()
            .WriteEndElement()

            '#### Georeference
            .WriteStartElement("GeoReference")
            ' A missing reference is written as an empty map source, coordinates 0, 0 and
            ' direction 90, the same values ReadFile starts from, so both sides agree on the
            ' defaults.
            If GeoReference IsNot Nothing Then

                .WriteStartElement("OSMMapSource")
                .WriteValue(GeoReference.OSMMapSource)
                .WriteEndElement()

                .WriteStartElement("ReferenceLongitudeWGS84")
                .WriteValue(GeoReference.GeoReferenceGEOWGS84.Point.x)
                .WriteEndElement()

                .WriteStartElement("ReferenceLatitudeWGS84")
                .WriteValue(GeoReference.GeoReferenceGEOWGS84.Point.y)
                .WriteEndElement()

                .WriteStartElement("ReferenceCardinalDirection")
                .WriteValue(GeoReference.CardinalDirection)
                .WriteEndElement()
            Else
                .WriteStartElement("OSMMapSource")
                .WriteValue("")
                .WriteEndElement()

                .WriteStartElement("ReferenceLongitudeWGS84")
                .WriteValue(0)
                .WriteEndElement()

                .WriteStartElement("ReferenceLatitudeWGS84")
                .WriteValue(0)
                .WriteEndElement()

                .WriteStartElement("ReferenceCardinalDirection")
                .WriteValue(90)
                .WriteEndElement()
            End If


            .WriteEndElement()

            '#### Pointlist
            .WriteStartElement("Pointlist")
            ' ListCount is informational only: ReadFile ignores it and collects points by their
            ' closing tags.
            .WriteStartElement("ListCount")
            .WriteValue(PointList.Count)
            .WriteEndElement()
            ' myCount gives each point a 1-based index in Pointi, e.g. 1, 2, 3 for three points;
            ' ReadFile skips Pointi, so list order alone carries the sequence.
            Dim myCount As Int32 = 0

            For Each myPoint As CalculationPoint In PointList

                myCount += 1

                .WriteStartElement("Point")

                .WriteStartElement("Pointi")
                .WriteValue(myCount)
                .WriteEndElement()
                ' Pointx must stay the first value field of a point, because ReadFile starts a new
                ' CalculationPoint when it reads Pointx.
                .WriteStartElement("Pointx")
                .WriteValue(myPoint.x)
                .WriteEndElement()
                .WriteStartElement("Pointy")
                .WriteValue(myPoint.y)
                .WriteEndElement()
                .WriteStartElement("Pointz")
                .WriteValue(myPoint.z)
                .WriteEndElement()
                .WriteStartElement("PointName")
                .WriteValue(myPoint.Name)
                .WriteEndElement()
                .WriteStartElement("GroupName")
                .WriteValue(myPoint.Groupname)
                .WriteEndElement()
                .WriteStartElement("PointType")
                ' Point and group types are stored as integers and are assigned back from
                ' ReadContentAsInt.
                .WriteValue(CInt(myPoint.PointType))
                .WriteEndElement()
                .WriteStartElement("GroupType")
                .WriteValue(CInt(myPoint.GroupType))
                .WriteEndElement()
                .WriteStartElement("LocalGroundHeight")
                .WriteValue(myPoint.LocalGroundHeight)
                .WriteEndElement()

                ' Marker settings are nested one level deeper, but ReadFile ignores nesting and
                ' stores each of them on the current point's Marker by element name alone.
                .WriteStartElement("Marker")
                .WriteStartElement("Adjustment")
                .WriteValue(myPoint.Marker.BoxAdjustment)
                .WriteEndElement()
                .WriteStartElement("GoogleMarker")
                .WriteValue(myPoint.Marker.GoogleMarker)
                .WriteEndElement()
                .WriteStartElement("ElribexMarker")
                .WriteValue(myPoint.Marker.ElribexMarker)
                .WriteEndElement()
                .WriteStartElement("OffsetX")
                .WriteValue(myPoint.Marker.Offset.X)
                .WriteEndElement()
                .WriteStartElement("OffsetY")
                .WriteValue(myPoint.Marker.Offset.Y)
                .WriteEndElement()
                .WriteStartElement("Shift")
                .WriteValue(myPoint.Marker.Shift)
                .WriteEndElement()
                ' Colors are stored as signed 32-bit ARGB integers, e.g. opaque black as
                ' -16777216, and are restored with Color.FromArgb.
                .WriteStartElement("ToolTipStrokeColor")
                .WriteValue(myPoint.Marker.GetTooltipStrokeColor.ToArgb)
                .WriteEndElement()
                .WriteStartElement("ToolTipFillColor")
                .WriteValue(myPoint.Marker.GetTooltipFillColor.ToArgb)
                .WriteEndElement()
                .WriteStartElement("ToolTipForeColor")
                .WriteValue(myPoint.Marker.GetTooltipForegroundColor.ToArgb)
                .WriteEndElement()
                .WriteStartElement("ToolTipMode")
                .WriteValue(myPoint.Marker.ToolTipMode)
                .WriteEndElement()
                .WriteStartElement("ToolTipText")
                .WriteValue(myPoint.Marker.TooltipText)
                .WriteEndElement()
                ' The family is written before the size because ReadFile builds a font from the
                ' family first and then rebuilds it with the size.
                .WriteElementString("ToolTipFontFamily", myPoint.Marker.ToolTipFont.FontFamily.Name)
                .WriteStartElement("ToolTipFontSize")
                .WriteValue(myPoint.Marker.ToolTipFont.Size)
                .WriteEndElement()
                .WriteStartElement("UseElribexMarker")
                .WriteValue(myPoint.Marker.UseElribexMarker)
                .WriteEndElement()
                .WriteEndElement()

                .WriteEndElement()

            Next
            .WriteEndElement()

            ' Pictures is written even when PictureList is Nothing, as an empty element that reads
            ' back as an empty list.
            .WriteStartElement("Pictures")
            If PictureList IsNot Nothing Then

                ' myCount restarts for the 1-based Picturei index, which ReadFile also ignores.
                myCount = 0
                For Each myPic As MapPicture In PictureList

                    myCount += 1

                    .WriteStartElement("Picture")

                    .WriteStartElement("Picturei")
                    .WriteValue(myCount)
                    .WriteEndElement()

                    ' PictureFilename must stay the first value field after Picturei, since
                    ' reading it creates the new MapPicture that the following fields fill.
                    .WriteStartElement("PictureFilename")
                    .WriteValue(myPic.Filename)
                    .WriteEndElement()
                    .WriteStartElement("PictureTransparency")
                    .WriteValue(myPic.ApplyTransparency)
                    .WriteEndElement()
                    .WriteStartElement("PictureKeepRatio")
                    .WriteValue(myPic.KeepRatio)
                    .WriteEndElement()
                    .WriteStartElement("PictureRatio")
                    .WriteValue(myPic.Ratio)
                    .WriteEndElement()
                    .WriteStartElement("PictureRotation")
                    .WriteValue(myPic.Rotation)
                    .WriteEndElement()
                    .WriteStartElement("PictureWidth")
                    .WriteValue(myPic.Size.Width)
                    .WriteEndElement()
                    .WriteStartElement("PictureHeight")
                    .WriteValue(myPic.Size.Height)
                    .WriteEndElement()
                    .WriteStartElement("PictureText")
                    .WriteValue(myPic.Text)
                    .WriteEndElement()
                    ' This element name must stay identical to the Case label in ReadFile or the
                    ' transparency color is not restored.
                    .WriteStartElement("PictureTranparecyColor")
                    .WriteValue(myPic.TransparencyColor.ToArgb)
                    .WriteEndElement()
                    .WriteStartElement("PictureWGS84Longitude")
                    .WriteValue(myPic.WGS84Longitude)
                    .WriteEndElement()
                    .WriteStartElement("PictureWGS84Latitude")
                    .WriteValue(myPic.WGS84Latitude)
                    .WriteEndElement()

                    .WriteStartElement("PictureIsMap")
                    .WriteValue(myPic.IsMap)
                    .WriteEndElement()
                    .WriteStartElement("PictureScaleWidthInMeter")
                    .WriteValue(myPic.OrigWidthInMeter)
                    .WriteEndElement()
                    .WriteEndElement()

                Next
            End If
            .WriteEndElement()

            ' Closes NamedPointList; the writer itself stays open for the caller.
            .WriteEndElement()

        End With

        Return -1

    End Function

    ''' <summary>
    ''' Writes a complete point list file: opens the writer, adds the XML declaration and a DOCTYPE,
    ''' writes the list and closes the file. Returns -1 with ErrorStatus -2 when the file can't be
    ''' created, otherwise 0.
    ''' </summary>
    Public Shared Function SavePointListToXMLFile(PointList as List (Of CalculationPoint), PictureList As List(OF MapPicture), GeoReference as GeoReferencePoint, Filename as String, Name As String, Remark As String, ByVal FileTypeIndicator as Int32, Optional ByRef ErrorStatus As Int32 = 0) As Int32

        Dim myCalculationPointListXML as New CalculationPointListXML
        Dim i As Int32 = 0

        With myCalculationPointListXML

            If .OpenXMLDocumentForPointList(Filename, ErrorStatus) Then

                With .myXMLWriter
                    ' The declaration and DOCTYPE must come before the root element that
                    ' WriteElementPointList writes.
                    .WriteStartDocument()
                    .WriteDocType("Elribex_Consult_LeitGeStand_PointList", "", "", "")

                    ' The instance's writer is passed explicitly because WriteElementPointList is
                    ' Shared and has no access to instance fields.
                    CalculationPointListXML.WriteElementPointList(myCalculationPointListXML.myXMLWriter, PointList, PictureList, GeoReference, Name, Remark, FileTypeIndicator, ErrorStatus)

                End With

                If .CloseXMLDocument() Then
                    Return i
                Else
                    Return 0
                End If
            Else
                Return -1
            End If

        End With

    End Function

    ''' <summary>
    ''' Runs the full read and returns the shared point list; pictures parsed in the same pass are
    ''' left in the shared field.
    ''' </summary>
    Public Shared Function ReadElementPointList(ByVal Reader As System.Xml.XmlReader, ByRef GeoReference As GeoReferencePoint, ByRef Listname As String, ByRef ListComment As String, ByRef FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0) As List(Of CalculationPoint)

        ReadFile(Reader,  GeoReference, Listname, ListComment, FileTypeIndicator, ErrorStatus)
        Return PointList

    End Function

    ''' <summary>
    ''' Same pass as ReadElementPointList but returns the picture list; points are parsed too and
    ''' left in the shared field.
    ''' </summary>
    Public Shared Function ReadElementPictureList(ByVal Reader As System.Xml.XmlReader, ByRef GeoReference As GeoReferencePoint, ByRef Listname As String, ByRef ListComment As String, ByRef FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0) As List(Of MapPicture)

        ReadFile(Reader, GeoReference, Listname, ListComment, FileTypeIndicator, ErrorStatus)
        Return PictureList

    End Function

    ''' <summary>
    ''' Scans the reader node by node: each start tag stores its name in myName, and the following
    ''' text node is routed by that name to a point, picture, marker, reference or list-level field.
    ''' Nesting is not checked, so a field is recognised by its element name wherever it appears. A
    ''' closing Point or Picture tag adds the object built so far to the shared list. Values that
    ''' don't parse raise an exception from the reader, which is not caught here.
    ''' </summary>
    Private Shared Sub ReadFile(ByVal Reader As System.Xml.XmlReader, ByRef GeoReference As GeoReferencePoint, ByRef Listname As String, ByRef ListComment As String, ByRef FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0)

        Dim myPoint As CalculationPoint = new CalculationPoint
        Dim myPicture As MapPicture = New MapPicture
        Dim myGeoDot As Point = New Point(0, 0)
        Dim myMarker As CalculationpointMarker = Nothing
        Dim myColor As Color = Color.Black
        Dim myInt32 As Int32 = 0
        Dim myName As String = ""

        ' Reference values start at the same defaults the writer uses for a missing reference, so
        ' a file without them still yields direction 90 at 0, 0.
        Dim GeoReference_CardinalDirection As double = 90
        Dim GeoReference_OSMMapSource As String = ""
        Dim GeoReference_GeoReferenceGEOWGS84_Longitude As double = 0
        Dim GeoReference_GeoReferenceGEOWGS84_Latitude As double = 0

        ' Fresh lists on every call keep the results of a previous read out of this one.
        PointList = New List(Of CalculationPoint)
        PictureList = New List(Of MapPicture)

        While Reader.Read()
            Select Case Reader.NodeType

                Case Xml.XmlNodeType.Element

                    ' myName isn't cleared at closing tags. An element with empty content produces
                    ' no text node, so its target keeps its previous value; e.g. an empty
                    ' ListRemark leaves the caller's ListComment as it was.
                    myName = Reader.Name()

                ' ReadContentAs consumes the text and leaves the reader on the field's closing
                ' tag, which the loop's next Read steps over; only the Point and Picture closing
                ' tags, which follow child elements, reach the EndElement branch.
                Case Xml.XmlNodeType.Text
                    Select Case myName
                        Case "OSMMapSource"
                            GeoReference_OSMMapSource = Reader.ReadContentAsString

                        Case "ReferenceLongitudeWGS84"
                            GeoReference_GeoReferenceGEOWGS84_Longitude = Reader.ReadContentAsDouble

                        Case "ReferenceLatitudeWGS84"
                            GeoReference_GeoReferenceGEOWGS84_Latitude = Reader.ReadContentAsDouble

                        Case "ReferenceCardinalDirection"
                            GeoReference_CardinalDirection = Reader.ReadContentAsDouble

                        Case "FileType"
                            FileTypeIndicator = Reader.ReadContentAsInt

                        Case "Point"

                        ' Pointx opens a new point, so a Point without it would fill the previous
                        ' object and add it a second time at its closing tag.
                        Case "Pointx"
                            myPoint = New CalculationPoint
                            myPoint.x = Reader.ReadContentAsDouble

                        Case "Pointy"
                            myPoint.y = Reader.ReadContentAsDouble

                        Case "Pointz"
                            myPoint.z = Reader.ReadContentAsDouble

                        Case "GroupName"
                            myPoint.Groupname = Reader.ReadContentAsString

                        Case "PointType"
                            myPoint.PointType = Reader.ReadContentAsInt

                        Case "GroupType"
                            myPoint.GroupType = Reader.ReadContentAsInt

                        Case "LocalGroundHeight"
                            myPoint.LocalGroundHeight = Reader.ReadContentAsDouble

                        Case "PointName"
                            myPoint.Name = Reader.ReadContentAsString

                        Case "ListName"
                            Listname = Reader.ReadContentAsString

                        Case "ListRemark"
                            ListComment = Reader.ReadContentAsString

                        Case "Marker"
                            myMarker = New CalculationpointMarker(myPoint)

                        Case "Adjustment"
                            ' Marker fields are stored on the current point's own Marker object.
                            myPoint.Marker.BoxAdjustment = Reader.ReadContentAsInt

                        Case "GoogleMarker"
                            myInt32 = Reader.ReadContentAsInt
                            myPoint.Marker.GoogleMarker = CType(myInt32, MarkerGoogleType)

                        Case "ElribexMarker"
                            myPoint.Marker.ElribexMarker = CType(Reader.ReadContentAsInt, MarkerBMP)

                        Case "OffsetX"
                            myInt32 = Reader.ReadContentAsInt
                            ' Point is a structure, so the offset is replaced as a whole, keeping
                            ' Y when X arrives and X when Y arrives; e.g. OffsetX 5 then OffsetY
                            ' -3 gives (5, -3).
                            myPoint.Marker.Offset = New Point(myInt32, myPoint.Marker.Offset.Y)

                        Case "OffsetY"
                            myPoint.Marker.Offset = New Point(myPoint.Marker.Offset.X, Reader.ReadContentAsInt)

                        Case "Shift"
                            myPoint.Marker.Shift = Reader.ReadContentAsInt

                        Case "ToolTipStrokeColor"
                            myInt32 = Reader.ReadContentAsInt
                            myColor = color.FromArgb(myInt32)
                            myPoint.Marker.SetTooltipStrokeFromColor(myColor)
                        Case "ToolTipFillColor"
                            myInt32 = Reader.ReadContentAsInt
                            myColor = COlor.FromArgb(myInt32)
                            myPoint.Marker.SetTooltipFillFromColor(myColor)

                        Case "ToolTipForeColor"
                            myInt32 = Reader.ReadContentAsInt
                            myColor = Color.FromArgb(myInt32)
                            myPoint.Marker.SetTooltipForegroundFromColor(myColor)

                        Case "ToolTipMode"
                            myPoint.Marker.ToolTipMode = Reader.ReadContentAsInt

                        Case "ToolTipText"
                            myPoint.Marker.TooltipText = Reader.ReadContentAsString

                        Case "ToolTipFontFamily"
                            Dim myStr As String = Reader.ReadContentAsString
                            ' The family is first set at 8.25 points; ToolTipFontSize, written
                            ' right after it, rebuilds the font with the same family, e.g. Arial
                            ' at 8.25 and then Arial at 12.
                            myPoint.Marker.ToolTipFont = New Font(myStr, 8.25 )

                        Case "ToolTipFontSize"
                            Dim myFloat as Double = Reader.ReadContentAsFloat
                            myPoint.Marker.ToolTipFont = New Font(myPoint.Marker.ToolTipFont.FontFamily.Name, CSng(myFloat))

                        Case "UseElribexMarker"
                            myPoint.Marker.UseElribexMarker = Reader.ReadContentAsBoolean

                        Case "Picture"

                        Case "Pointi"
                        Case "PictureFilename"
                            ' PictureFilename opens a new picture, in the same way that Pointx
                            ' opens a new point.
                            myPicture = New MapPicture
                            myPicture.Filename = Reader.ReadContentAsString

                        Case "PictureTransparency"
                            myPicture.ApplyTransparency = Reader.ReadContentAsBoolean

                        Case "PictureKeepRatio"
                            myPicture.KeepRatio = Reader.ReadContentAsBoolean

                        Case "PictureRatio"
                            myPicture.Ratio = Reader.ReadContentAsDouble

                        Case "PictureRotation"
                            myPicture.Rotation = Reader.ReadContentAsDouble

                        Case "PictureWidth"
                            ' Size is replaced as a whole, keeping the height when the width
                            ' arrives and the width when the height arrives.
                            myPicture.Size = New Size(Reader.ReadContentAsInt, myPicture.Size.Height)

                        Case "PictureHeight"
                            myPicture.Size = New Size(myPicture.Size.Width, Reader.ReadContentAsInt)

                        Case "PictureText"
                            myPicture.Text = Reader.ReadContentAsString

                        Case "PictureTranparecyColor"
                            myInt32 = Reader.ReadContentAsInt
                            ' The ARGB integer restores the color including its alpha value as
                            ' written.
                            myPicture.TransparencyColor = color.FromArgb(myInt32)

                        Case "PictureWGS84Longitude"
                            myPicture.WGS84Longitude = Reader.ReadContentAsDouble

                        Case "PictureWGS84Latitude"
                            myPicture.WGS84Latitude = Reader.ReadContentAsDouble

                        Case "PictureIsMap"
                            myPicture.IsMap = Reader.ReadContentAsBoolean

                        Case "PictureScaleWidthInMeter"
                            myPicture.OrigWidthInMeter = Reader.ReadContentAsDouble

                        Case Else
                            ' do nothing

                    End Select

                ' Adding at the closing tag means all of the object's fields have been read first.
                Case Xml.XmlNodeType.EndElement
                    Select Reader.Name
                        Case "Point"
                            PointList.Add(myPoint)
                        Case "Picture"
                            PictureList.Add(myPicture )
                        Case Else
                            ' do nothing
                    End Select

                Case Else
                    ' do nothing
            End Select
        End While

        ' GeoReference is always replaced with a new object built from the values read or their
        ' defaults, so whatever the caller passed in is discarded. The location is built from the
        ' longitude and latitude read, tagged with the geographic projection and the WGS84 datum.
        GeoReference = new GeoReferencePoint()
        GeoReference.OSMMapSource = GeoReference_OSMMapSource 
        GeoReference.GeoReferenceGEOWGS84 = New Location( GeoReference_GeoReferenceGEOWGS84_Longitude, GeoReference_GeoReferenceGEOWGS84_Latitude, 0, CShort(32), Elribex.Foundation.Cartographics.CoordinateTransformation.GeoProjection.GEO , Elribex.Foundation.Cartographics.CoordinateTransformation.GeoDatum.WGS84)
        GeoReference.CardinalDirection = GeoReference_CardinalDirection

    End Sub

    ''' <summary>
    ''' Opens the file with an XmlTextReader, reads it and returns the points; the reference, list
    ''' name, remark and file type come back through the ByRef arguments. Exceptions from opening or
    ''' parsing are not caught here.
    ''' </summary>
    Public Shared Function LoadPointList(ByVal FileName As String, ByRef GeoReference As GeoReferencePoint, ByRef Listname As String, ByRef ListComment As String, ByRef FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0) As List(Of CalculationPoint)

        Dim myPointList As List(Of CalculationPoint) = New List(Of CalculationPoint)

        Dim myXMLReader As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(Filename)

        Dim myGeoReferenceGEOWGS84_Longitude As Double = 0
        Dim myGeoReferenceGEOWGS84_Latitude As Double = 0
        Dim myCardinalDiraection As Double = 90
        Dim myOSMMapLayerString As String = ""

        If myXMLReader IsNot Nothing Then
            ' With no resolver, the DOCTYPE and any other external references in the file are not
            ' fetched while reading.
            myXMLReader.XmlResolver = Nothing
            myPointList = ReadElementPointList(myXMLReader, GeoReference, Listname, ListComment, FileTypeIndicator, ErrorStatus)
            myXMLReader.Close()
            Return myPointList
        Else
            ErrorStatus = -3
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Same as LoadPointList but returns the pictures from the same full read.
    ''' </summary>
    Public Shared Function LoadPictureList(ByVal FileName As String, ByRef GeoReference As GeoReferencePoint, ByRef Listname As String, ByRef ListComment As String, ByRef FileTypeIndicator As Int32, Optional ByRef ErrorStatus As Int32 = 0) As List(Of MapPicture)

        Dim myPictureList As List(Of MapPicture) = New List(Of MapPicture)

        Dim myXMLReader As System.Xml.XmlTextReader = New System.Xml.XmlTextReader(Filename)

        Dim myGeoReferenceGEOWGS84_Longitude As Double = 0
        Dim myGeoReferenceGEOWGS84_Latitude As Double = 0
        Dim myCardinalDiraection As Double = 90
        Dim myOSMMapLayerString As String = ""

        If myXMLReader IsNot Nothing Then
            myXMLReader.XmlResolver = Nothing
            myPictureList = ReadElementPictureList(myXMLReader, GeoReference, Listname, ListComment, FileTypeIndicator, ErrorStatus)
            myXMLReader.Close()
            Return myPictureList
        Else
            ErrorStatus = -3
            Return Nothing
        End If

    End Function

    ''' <summary>
    ''' Translates the codes used in this class into German messages: 0 no error, -1 general error,
    ''' -2 file can't be opened for writing, -3 file doesn't hold the expected data. Any other code
    ''' yields an empty string.
    ''' </summary>
    Public Shared Function GetErrorMessage(ByVal ErrorStatus As Int32) As String

        Dim Errortext As String = ""

        Select Case ErrorStatus
            Case 0
                Errortext = "kein Fehler"
            Case -1
                Errortext = "allgemeiner Fehler"
            Case -2
                Errortext = "Kann die Datei nicht zum Schreiben öffnen"

            Case -3
                Errortext = "Die Datei enthält nicht die erwarteten Daten"
        End Select

        Return Errortext

    End Function

End Class

' Holds a map tile: four corner points in a plane coordinate system, a resolution value, pixel
' width, height and format, and raw pixel bytes. Save writes these as an XML document in which
' every value is element text and the pixel bytes are compressed by MemoryZipper and then
' Base64-encoded. Load reads such a file back by remembering the most recent element name and
' routing each text node to the matching property. GetImageAsBitmap passes the stored bytes, with
' width, height and format, to BitmapConverter to build a Bitmap.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Cartographics.CoordinateTransformation
Imports System.Drawing.Imaging
Imports System.Xml
Imports System.IO

Public Class MapTile

    Dim _leftUpperCorner As PlanePoint
    Dim _leftLowerCorner As PlanePoint
    Dim _rightUpperCorner As PlanePoint
    Dim _rightLowerCorner As PlanePoint
    Dim _resolutionForPeano As Double
    Dim _image() As Byte
    Dim _imagesize As Integer

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Width and Height arrive as strings and are converted implicitly to the Integer properties,
    ''' so a non-numeric string throws InvalidCastException here.
    ''' </summary>
    Public Sub New(ByVal LeftUpperCorner As PlanePoint, ByVal LeftLowerCorner As PlanePoint,
                   ByVal RightUpperCorner As PlanePoint, ByVal RightLowerCorner As PlanePoint,
                   ByVal Width As String, ByVal Height As String, ByVal PixelFormat As PixelFormat, ByVal resolutionForPeano As Double, ByVal image() As Byte)

        _leftUpperCorner = LeftUpperCorner
        _leftLowerCorner = LeftLowerCorner
        _rightUpperCorner = RightUpperCorner
        _rightLowerCorner = RightLowerCorner
        _resolutionForPeano = resolutionForPeano
        _image = image
        Me.Width = Width
        Me.Height = Height
        Me.PixelFormat = PixelFormat

    End Sub

    Public Property LeftUpperCorner As PlanePoint
        Get
            Return _leftUpperCorner
        End Get
        Set(value As PlanePoint)
            _leftUpperCorner = value
        End Set
    End Property

    Public Property LeftLowerCorner As PlanePoint
        Get
            Return _leftLowerCorner
        End Get
        Set(value As PlanePoint)
            _leftLowerCorner = value
        End Set
    End Property
    Public Property RightUpperCorner As PlanePoint
        Get
            Return _rightUpperCorner
        End Get
        Set(value As PlanePoint)
            _rightUpperCorner = value
        End Set
    End Property

    Public Property RightLowerCorner As PlanePoint
        Get
            Return _rightLowerCorner
        End Get
        Set(value As PlanePoint)
            _rightLowerCorner = value
        End Set
    End Property


    Public Property ResolutionForPeano As Double
        Get
            Return _resolutionForPeano
        End Get
        Set(value As Double)
            _resolutionForPeano = value
        End Set
    End Property

    Public Property Image As Byte()
        Get
            ' A missing array is replaced by a one-element array (New Byte(0) has length 1), so
            ' this getter never returns Nothing; Save and GetImageAsBitmap read the field directly
            ' and do not get this substitute.
            If IsNothing(_image) Then
                _image = New Byte(0) {}
            End If
            Return _image
        End Get
        Set(value As Byte())
            _image = value
        End Set
    End Property

    Public Property Width As Integer

    Public Property Height As Integer

    Public Property PixelFormat As PixelFormat

    ''' <summary>
    ''' Returns True only if the whole document was written and the writer disposed; any exception,
    ''' including one from MemoryZipper or a Nothing image or corner, is swallowed and yields False,
    ''' possibly leaving a partly written file.
    ''' </summary>
    Public Function Save(ByVal Filename As String) As Boolean


        Dim _status As Boolean = False

        Try

            Dim setting As New System.Xml.XmlWriterSettings

            With setting
                .Indent = True
                .NewLineOnAttributes = True
            End With

            Using objXmlTextWriter As System.Xml.XmlWriter = XmlWriter.Create(Filename, setting)

                With objXmlTextWriter

                    .WriteStartDocument()
                    .WriteDocType("Elribex_Consult_Tile", "", "", "")

                    .WriteStartElement("Tile")

                    ' --- <Tile> -------------------------------------------------
                    .WriteElementString("ResolutionForPeano", ResolutionForPeano)
                    ' Corners are stored as their ToString text, and Load rebuilds them with the
                    ' PlanePoint(String) constructor, so those two must round-trip.
                    .WriteElementString("LeftUpperCorner", LeftUpperCorner.ToString)
                    .WriteElementString("LeftLowerCorner", LeftLowerCorner.ToString)
                    .WriteElementString("RightUpperCorner", RightUpperCorner.ToString)
                    .WriteElementString("RightLowerCorner", RightLowerCorner.ToString)
                    .WriteElementString("Width", Width)
                    .WriteElementString("Height", Height)
                    ' The enum is stored as its integer value; Load assigns the text back through
                    ' implicit conversion.
                    .WriteElementString("PixelFormat", CType(PixelFormat, Integer))
                    ' This is the length of the uncompressed bytes, written before zipping.
                    .WriteElementString("ImageLength", _image.Length)
                    ' --- </Tile> ------------------------------------------------

                    ' --- <Image> ------------------------------------------------
                    .WriteStartElement("Image")
                    Console.WriteLine(vbCrLf & "Writing Base64 data...")
                    ' The mode and empty string argument must match those Load passes to
                    ' UnZipToByteArray, or the payload cannot be restored.
                    Dim tmpArray As Byte() = MemoryZipper.Zip(_image,
                                             MemoryZipper.ZipMode.Standard,
                                             "")

                    ' The compressed bytes become the Base64 text content of the Image element,
                    ' which Load decodes with Convert.FromBase64String.
                    .WriteBase64(tmpArray, 0, tmpArray.Length)
                    .WriteEndElement()

                    ' --- </Image> -----------------------------------------------

                    .WriteEndElement()

                    .WriteEndDocument()
                    .Flush()
                    .Close()

                End With

            End Using

            _status = True

        Catch

        End Try

        Return _status

    End Function

    Public Sub Load(ByVal FileName As String)

        ' Comparing a string with Nothing treats Nothing as an empty string, so both Nothing and
        ' "" skip loading without any error.
        If FileName <> Nothing Then

            Dim objXmlTextReader As XmlTextReader = New XmlTextReader(FileName)
            ' Without a resolver the reader fetches no external DTD or entity for the DOCTYPE that
            ' Save writes.
            objXmlTextReader.XmlResolver = Nothing

            Dim cur_element As String = Nothing

            Try
            While objXmlTextReader.Read

                With objXmlTextReader

                    Select Case .NodeType
                        Case XmlNodeType.Element
                            ' Text nodes carry no name, so each value is attributed to the last
                            ' start element seen.
                            cur_element = .Name

                        Case XmlNodeType.Text
                            Select Case cur_element

                                Case "ResolutionForPeano"
                                    ' The Double is written and read through implicit string
                                    ' conversion, which uses the current culture on both sides.
                                    ResolutionForPeano = .ReadString

                                Case "LeftUpperCorner"
                                    LeftUpperCorner = New PlanePoint(.ReadString)

                                Case "LeftLowerCorner"
                                    LeftLowerCorner = New PlanePoint(.ReadString)

                                Case "RightUpperCorner"
                                    RightUpperCorner = New PlanePoint(.ReadString)

                                Case "RightLowerCorner"
                                    RightLowerCorner = New PlanePoint(.ReadString)

                                Case "Width"
                                    Width = .ReadString

                                Case "Height"
                                    Height = .ReadString

                                Case "PixelFormat"
                                    PixelFormat = .ReadString

                                Case "ImageLength"
                                    _imagesize = .ReadString

                                Case "Image"
                                    ' Uses the current text node's Value; an empty value leaves
                                    ' the existing image untouched.
                                    Dim tmp_value As String = .Value
                                    If tmp_value <> String.Empty Then
                                        ' ThrowExeption makes a corrupt payload raise an
                                        ' exception, which propagates out of Load after the
                                        ' Finally block closes the reader.
                                        _image = MemoryZipper.UnZipToByteArray(Convert.FromBase64String(tmp_value),
                                                                                MemoryZipper.ZipMode.Standard,
                                                                                "",
                                                                                MemoryZipper.UnZipErrorTreatment.ThrowExeption)
                                    End If

                            End Select

                        Case XmlNodeType.EndElement
                    End Select

                End With

            End While

            Finally
            ' Closes the file even when parsing or a conversion throws; unlike Save, Load lets
            ' exceptions reach the caller.
            objXmlTextReader.Close()
            End Try

        End If

    End Sub

    Public Function GetImageAsBitmap() As Bitmap


        ' The bytes are handed over uncompressed, exactly as Load stores them, together with the
        ' current Width, Height and PixelFormat.
        Return BitmapConverter.GetPictureFromPixelValueArray(_image, Width, Height, PixelFormat)

    End Function

End Class

' Turns icon resources into Image objects sized and colored by an IconingSettings. The resources
' can be ZIP archives of SVG, XML icon definition and bitmap entries, SVG or "CCIcon" definition
' text, Bitmaps or Icons. The Object overload routes by runtime type. The byte-array overload
' checks for a ZIP signature and picks an entry, and it sends any other bytes on as text. The
' string overload renders SVG through the Svg library or definition text through BitmapDefinition,
' and bitmaps pass through ResizeImageToSetting. The ByRef DefiningCode and DefiningType report
' the first definition text found, which GetImageSVGCode and GetImageCCIconCode read with
' OutputDefinitionOnly set so rendering is skipped.
Imports Elribex.Resources
Imports System.Drawing
Imports System.IO
Imports System.IO.Compression
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Basics.StringsAndNumbers
Imports Elribex.Foundation.Controls.Bitmaps
Namespace Global.Elribex.Foundation.Supplies
    ''' <summary>
    ''' Holds only Shared members; MustInherit keeps callers from creating an instance of it
    ''' directly.
    ''' </summary>
    Public MustInherit Class Iconing
#Disable Warning BC42105
        ''' <summary>
        ''' Returns the image unchanged and ignores the settings.
        ''' </summary>
        Private Shared Function PostEdit(Image As Image, Optional IconingSettings As IconingSettings = Nothing) As Image
            Return Image
        End Function

        ''' <summary>
        ''' Returns the XML icon definition text of a byte-array resource, or "" when none is found.
        ''' Resource must be a Byte() or the cast throws. Only a ZIP archive can yield code here:
        ''' plain text bytes reach the string overload without the ByRef arguments, so the type
        ''' stays unknown. Only the first SVG or XML entry in archive order defines the code, so an
        ''' archive whose SVG entry comes first returns "".
        ''' </summary>
        Public Shared Function GetImageCCIconCode(Resource As Object) As String
            Dim definingCode As String = ""
            Dim definingType = ResourceType.unknown
            ' OutputDefinitionOnly True makes the ZIP path return as soon as the first definition
            ' entry is read, so nothing is rendered.
            GetImageAsPNG(CType(Resource, Byte()), Nothing, definingCode, definingType, True)
            If definingType = ResourceType.CCIcon Then
                Return definingCode
            Else
                Return ""
            End If
        End Function
        ''' <summary>
        ''' Same as GetImageCCIconCode, but it accepts the result only when the first definition
        ''' entry in the archive is an .svg entry.
        ''' </summary>
        Public Shared Function GetImageSVGCode(Resource As Object) As String
            Dim definingCode As String = ""
            Dim definingType = ResourceType.unknown
            GetImageAsPNG(CType(Resource, Byte()), Nothing, definingCode, definingType, True)
            If definingType = ResourceType.svg Then
                Return definingCode
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Creating a Image in PNG Format for use.
        ''' </summary>
        ''' <param name="Resource">Resource to act on: in most cases the resource is a string, a byte array, SVG, ControlRenderer or ControlletRenderer or a directly a Bitmap or Icon.</param>
        ''' <param name="IconingSettings">Definitions for size and color.</param>
        Public Shared Function GetImageAsPNG(Resource As Object,
Optional IconingSettings As IconingSettings = Nothing,
Optional ByRef DefiningCode As String = "",
Optional ByRef DefiningType As ResourceType = ResourceType.unknown,
Optional OutputDefinitionOnly As Boolean = False) As Image
            ' Any array counts here, but only a Byte() survives the cast; other array types throw
            ' InvalidCastException, which is outside the Try and reaches the caller.
            If IsArray(Resource) = True Then
                Return GetImageAsPNG(CType(Resource, Byte()), IconingSettings, DefiningCode, DefiningType, OutputDefinitionOnly)
            Else
                Try
                    ' Overloads are picked at compile time, so a Bitmap or Icon typed as Object
                    ' arrives here and is handed on to its own overload. Any
                    ' exception from the text path, such as a malformed SVG, becomes Nothing.
                    ' OutputDefinitionOnly is not forwarded.
                    If TypeOf Resource Is Bitmap Then Return GetImageAsPNG(DirectCast(Resource, Bitmap), IconingSettings)
                    If TypeOf Resource Is Icon Then Return GetImageAsPNG(DirectCast(Resource, Icon), IconingSettings)
                    ' Convert.ToString turns Nothing into an empty string, which matches neither
                    ' SVG nor icon text, so a Nothing resource yields Nothing.
                    Dim input = Convert.ToString(Resource)
                    Return GetImageAsPNG(input, IconingSettings, DefiningCode, DefiningType)
                Catch
                    Return Nothing
                End Try

            End If
        End Function

        ''' <summary>
        ''' Creating a Image in PNG Format for use. The Resource is given as a byte array.
        ''' </summary>
        ''' <param name="Resource">Resource to act on.</param>
        ''' <param name="IconingSettings">Definitions for size and color.</param>
        Public Shared Function GetImageAsPNG(Resource As Byte(),
                                             Optional IconingSettings As IconingSettings = Nothing,
                                             Optional ByRef DefiningCode As String = "",
                                             Optional ByRef DefiningType As ResourceType = ResourceType.unknown,
                                             Optional OutputDefinitionOnly As Boolean = False) As Image
            ' These three lists run in parallel: index i of each describes the same archive entry,
            ' and the selection code below indexes them together.
            Dim ResourcesInArchive As New List(Of ZipArchiveEntry)
            Dim NamesInArchive As New List(Of String)
            Dim TypesInArchive As New List(Of ResourceType)
            'Try to recall the right image:
            Dim result As Image = Nothing

            Dim ms = New MemoryStream(Resource)
            ' Set by the first .svg or .xml entry, so later definition entries are still listed
            ' but never overwrite DefiningCode.
            Dim hasDefiningCodeYet = False

            ' IsCompressedData returns -1 for ZIP, 1 for GZIP and 0 otherwise; only ZIP and plain
            ' text are handled.
            Select Case IsCompressedData(Resource)
                Case -1 '(ZIP)
                    Dim archive As ZipArchive
                    Try
                        ' Any failure while opening the archive or reading an entry is replaced by
                        ' a general exception, and the original exception is not kept as inner
                        ' exception.
                        archive = New ZipArchive(ms)
                        'An archive can contain more than one file. 
                        For Each Entry In archive.Entries
                            'Resources:
                            Select Case LCase(Path.GetExtension(Entry.Name))
                                Case ".svg"
                                    'the Entry is a SVG Resource:
                                    TypesInArchive.Add(ResourceType.svg)
                                    ' The entry is copied into a MemoryStream because
                                    ' GetStringFromStream rewinds the stream to position 0, which
                                    ' an entry stream need not support.
                                    If hasDefiningCodeYet = False Then
                                        Dim definitionStream As New MemoryStream
                                        Entry.Open.CopyTo(definitionStream)
                                        Dim definition = GetStringFromStream(definitionStream)
                                        DefiningCode = definition
                                        DefiningType = ResourceType.svg
                                        hasDefiningCodeYet = True
                                        ' Leaving here returns Nothing before the rest of the
                                        ' archive is listed, so the lists below are incomplete in
                                        ' this mode.
                                        If OutputDefinitionOnly = True Then Return Nothing
                                    End If
                                Case ".png", ".bmp"
                                    'the Entry is a Multiple Resolution Resource:
                                    TypesInArchive.Add(ResourceType.multipleResolution)
                                Case ".xml"
                                    'the Entry is a CC Icon:
                                    TypesInArchive.Add(ResourceType.CCIcon)
                                    If hasDefiningCodeYet = False Then
                                        Dim definitionStream As New MemoryStream
                                        Entry.Open.CopyTo(definitionStream)
                                        Dim definition = GetStringFromStream(definitionStream)
                                        DefiningCode = definition
                                        DefiningType = ResourceType.CCIcon
                                        hasDefiningCodeYet = True
                                        If OutputDefinitionOnly = True Then Return Nothing
                                    End If
                                Case Else
                                    TypesInArchive.Add(ResourceType.unknown)
                            End Select
                            'Metadata:
                            NamesInArchive.Add(Entry.Name)
                            ' Each entry is listed, including ones with unknown extensions, so
                            ' NumberOfResources counts every file in the archive, not only images.
                            ResourcesInArchive.Add(Entry)
                        Next
                    Catch ex As Exception
                        'In case we have an error in the ZIP, we can't answer the result:
                        Throw New Exception("Fehler in ZIP Resource")
                    End Try

                    'Now we have checked if there is any valid sources:

                    Dim NumberOfResources = TypesInArchive.Count

                    ' Zero means an empty archive. With one entry, only its own type is
                    ' considered. With more, a bitmap closest to IconSize is tried first, then
                    ' SVG, then XML, then the preferred bitmap.
                    Select Case NumberOfResources
                        Case 0
                            'No image source in the archive:
                            result = Nothing
                        Case 1
                            'one resource found – use it anyway:
                            Select Case TypesInArchive.First
                                Case ResourceType.unknown
                                    'no image source in the archive:
                                    result = Nothing
                                ' The entry is opened again and rendered through the string
                                ' overload; DefiningCode was already filled during listing.
                                Case ResourceType.svg, ResourceType.CCIcon
                                    'the first and only resource is SVG or CC. Convert to bitmap...
                                    Dim profileImageMS As New MemoryStream
                                    ResourcesInArchive.First.Open.CopyTo(profileImageMS)
                                    Dim Definition = GetStringFromStream(profileImageMS)
                                    result = GetImageAsPNG(Definition, IconingSettings)
                                ' A single .png or .bmp entry is loaded and then sized only by
                                ' ResizeImageToSetting.
                                Case ResourceType.multipleResolution
                                    'The first and only image is bitmap:
                                    Dim picStream = ResourcesInArchive.First.Open
                                    Dim pic = Image.FromStream(picStream)
                                    result = ResizeImageToSetting(pic, IconingSettings)
                            End Select

                        ' The arrays are snapshots of the parallel lists, so sourcesInArchive(i),
                        ' newResource(i) and zipentryarray(i) refer to the same entry.
                        Case Is > 1
                            'multiple resources:
                            'Find the right resolution from given resolutions.
                            Dim newResource As ResourceType() = TypesInArchive.ToArray
                            Dim sourcesInArchive As String() = NamesInArchive.ToArray
                            Dim zipentryarray As ZipArchiveEntry() = ResourcesInArchive.ToArray
                            Dim prefered = ""
                            ' Default of 16 is replaced by IconSize whenever settings are given;
                            ' without settings no bitmap matching is done here.
                            Dim xSize As Integer = 16
                            Dim foundexact As Integer = -1
                            'Konfiguration lesen:
                            If IconingSettings IsNot Nothing Then
                                xSize = IconingSettings.IconSize
                                'mindestens zu einer oberfläche einheitliches Symbol:
                                If xSize > 0 Then
                                    'mindestens eine einheitliche Palette einstellen können:
                                    Dim minDif As Single = Single.MaxValue
                                    'Symbolgröße der Software entscheidet über das Symbol:
                                    For importSymbol = 0 To NumberOfResources - 1
                                        ' prefered starts as the first bitmap entry, so a bitmap
                                        ' with no numeric part in its name can still be the
                                        ' fallback.
                                        If newResource(importSymbol) = ResourceType.multipleResolution Then
                                            If prefered = "" Then prefered = sourcesInArchive(importSymbol)
                                            Dim symbolNumeric As List(Of String) = FindAnyNumericPartsInString(sourcesInArchive(importSymbol))
                                            For Each verzeichnis As String In symbolNumeric
                                                Dim dTest As Integer = Math.Abs(CInt(Val(verzeichnis)))
                                                ' Each numeric part n of the entry name scores |n /
                                                ' IconSize - 1|, and the lowest score wins, with the
                                                ' earlier entry winning ties. With IconSize 32, a
                                                ' part of 16 scores 0.5, 48 scores 0.5 and 32 scores
                                                ' 0, which counts as exact and stops the search
                                                ' within that name.
                                                Dim akt As Single = Math.Abs(CSng(dTest / xSize) - 1)
                                                If akt < minDif Then
                                                    minDif = akt
                                                    prefered = sourcesInArchive(importSymbol)
                                                    If minDif = 0 Then
                                                        foundexact = importSymbol
                                                        Exit For
                                                    End If
                                                End If
                                            Next verzeichnis
                                        End If
                                        ' Once an exact match is recorded, foundexact keeps its
                                        ' value for the remaining iterations, so the exact entry
                                        ' is loaded and resized on each later pass as well.
                                        If foundexact > -1 Then
                                            'use the exact symbol:
                                            Dim profileImageStream = zipentryarray(foundexact).Open
                                            Dim profileImage = Image.FromStream(profileImageStream)
                                            result = ResizeImageToSetting(profileImage, IconingSettings)
                                        End If
                                    Next importSymbol
                                End If

                            Else
                                'try to take any bitmap:
                                result = Nothing
                            End If
                            'A Symbol founded? Than it's Ok.
                            If result Is Nothing Then
                                'A Vectorgraphic instead?
                                If TypesInArchive.Contains(ResourceType.svg) Then
                                    ' The loop does not stop at the first hit, so every SVG entry
                                    ' is rendered in turn and the last one in archive order
                                    ' becomes the result.
                                    For sourceindex = 0 To NumberOfResources - 1
                                        If newResource(sourceindex) = ResourceType.svg Then
                                            Dim profileImageStream As New MemoryStream
                                            zipentryarray(sourceindex).Open.CopyTo(profileImageStream)
                                            Dim Definition = GetStringFromStream(profileImageStream)
                                            result = GetImageAsPNG(Definition, IconingSettings)
                                        End If
                                    Next sourceindex
                                End If
                            End If
                            'A Vectorgraphic instead?
                            If result Is Nothing Then
                                ' Reached only when no bitmap matched exactly and no SVG rendered;
                                ' as with SVG, the last XML entry in archive order wins.
                                If TypesInArchive.Contains(ResourceType.CCIcon) Then
                                    For sourceindex = 0 To NumberOfResources - 1
                                        If newResource(sourceindex) = ResourceType.CCIcon Then
                                            Dim profileImageStream As New MemoryStream
                                            zipentryarray(sourceindex).Open.CopyTo(profileImageStream)
                                            Dim Definition = GetStringFromStream(profileImageStream)
                                            result = GetImageAsPNG(Definition, IconingSettings)
                                        End If
                                    Next sourceindex
                                End If
                            End If
                            'Otherwise, get a Symbol again as default:
                            If result Is Nothing Then
                                ' Without settings or with IconSize 0, prefered is the first
                                ' bitmap entry in archive order.
                                If prefered = "" AndAlso TypesInArchive.Contains(ResourceType.multipleResolution) Then prefered = NamesInArchive(TypesInArchive.IndexOf(ResourceType.multipleResolution))
                                ' Every entry whose name equals prefered is loaded, so with
                                ' duplicate names the last one in archive order is returned. When
                                ' prefered is still "", because there are no bitmap entries, no
                                ' entry matches and the result stays Nothing.
                                For sourceindex = 0 To NumberOfResources - 1
                                    If sourcesInArchive(sourceindex) = prefered Then
                                        Dim profileImageStream = zipentryarray(sourceindex).Open
                                        Dim profileImage = Image.FromStream(profileImageStream)
                                        result = ResizeImageToSetting(profileImage, IconingSettings)
                                    End If
                                Next sourceindex
                            End If

                    End Select
                ' GZIP input is detected but raises an exception rather than being decompressed.
                Case 1 '(GZIP)
                    Throw New Exception("GZIP Data in Resource: not implemented")
                Case Else
                    'Check if Data is a text with XML inside:
                    Dim nData = GetStringFromStream(ms)
                    result = GetImageAsPNG(nData, IconingSettings)

            End Select
            Return result
        End Function

        ''' <summary>
        ''' Getting a CCIImage with size and color definition.
        ''' </summary>
        ''' <param name="Resource">Resource to act on.</param>
        ''' <param name="IconingSettings">Definitions for size and color.</param>
        Public Shared Function GetImageAsPNG(Resource As Bitmap,
                                             Optional IconingSettings As IconingSettings = Nothing,
                                             Optional ByRef DefiningCode As String = "",
                                             Optional ByRef DefiningType As ResourceType = ResourceType.unknown,
                                             Optional OutputDefinitionOnly As Boolean = False) As Image
            ' Bitmaps are only resized; the ByRef definition arguments and OutputDefinitionOnly
            ' are not used.
            Return ResizeImageToSetting(Resource, IconingSettings)
        End Function


        ''' <summary>
        ''' Getting a CCIImage (Bmp or SVG) with size and color definition.
        ''' </summary>
        ''' <param name="Resource">Resource to act on.</param>
        ''' <param name="IconingSettings">Definitions for size and color.</param>
        Public Shared Function GetImageAsPNG(Resource As String,
                                             Optional IconingSettings As IconingSettings = Nothing,
                                             Optional ByRef DefiningCode As String = "",
                                             Optional ByRef DefiningType As ResourceType = ResourceType.unknown,
                                             Optional OutputDefinitionOnly As Boolean = False) As Image
            Dim textresource As String = Resource
            Dim profileImage As Image = Nothing
            Dim descriptionSize As Size = Size.Empty
            Dim ms As MemoryStream = Nothing

            'Check what we render:
            If ShouldBeSVGFileContent(textresource) = True Then
                'Now we can be sure, that the source is a SVG.
                If DefiningCode = "" Then
                    ' The definition is reported only when the caller passed an empty
                    ' DefiningCode, so a value set earlier in the ZIP path is kept.
                    DefiningType = ResourceType.svg
                    DefiningCode = textresource
                    If OutputDefinitionOnly = True Then Return Nothing
                End If
                'Change the colors:
                If IconingSettings IsNot Nothing Then
                    ' Colors are rewritten only when explicit colors are listed or a theme other
                    ' than Preset is chosen; otherwise the SVG keeps its own colors.
                    If IconingSettings.SVGNewColor.Count > 0 OrElse Not IconingSettings.ColorTheme = PredefinedColorThemeNames.Preset Then
                        textresource = ReplaceColors(textresource, IconingSettings)
                    End If
                End If
                'Changing SVG to Memory Stream for Drawing:

                Dim LCResource As String = LCase(textresource)
                ' The bytes are produced in the encoding named in the XML declaration, so the Svg
                ' reader decodes what it is told to expect; without a declaration, UTF-16 is used.
                Dim PosEncoding = InStr(LCResource, "encoding", CompareMethod.Binary)
                If PosEncoding > 0 Then
                    'We search for the encoding
                    Dim EncodingCode = Mid(LCResource, PosEncoding + 5)
                    If EncodingCode.Contains("utf-8") Then
                        ms = New MemoryStream(System.Text.Encoding.UTF8.GetBytes(textresource))
                    ElseIf EncodingCode.Contains("utf-7") Then
                        ms = New MemoryStream(System.Text.Encoding.UTF7.GetBytes(textresource))
                    ElseIf EncodingCode.Contains("utf-32") Then
                        ms = New MemoryStream(System.Text.Encoding.UTF32.GetBytes(textresource))
                    ElseIf EncodingCode.Contains("utf-16") Then
                        ms = New MemoryStream(System.Text.Encoding.Unicode.GetBytes(textresource))
                    Else
                        ' Any other declared encoding name also falls back to UTF-16 bytes.
                        ms = New MemoryStream(System.Text.Encoding.Unicode.GetBytes(textresource))
                    End If
                Else
                    ms = New MemoryStream(System.Text.Encoding.Unicode.GetBytes(textresource))
                End If

                Dim svgDocument As Svg.SvgDocument
                ' The Svg library parses the stream; a malformed document throws here, which the
                ' Object overload turns into Nothing.
                svgDocument = Svg.SvgDocument.Open(Of Svg.SvgDocument)(ms)
                svgDocument.Ppi = 300
                'Zooming:
                If IconingSettings IsNot Nothing Then
                    With IconingSettings
                        ' With both Width and Height set, the output size in pixels is Width ×
                        ' ZoomFactor by Height × ZoomFactor, so Width 24, Height 24 and ZoomFactor
                        ' 2 give 48 by 48 pixels.
                        If Not Double.IsNaN(.Width) AndAlso Not Double.IsNaN(.Height) Then
                            'Both sides are given.
                            svgDocument.Width = New Svg.SvgUnit(Svg.SvgUnitType.Pixel, CSng(.Width * .ZoomFactor))
                            svgDocument.Height = New Svg.SvgUnit(Svg.SvgUnitType.Pixel, CSng(.Height * .ZoomFactor))
                        ' Without a full size, a zoom other than 1 scales the numbers of the
                        ' document's own width and height and sets them as pixels, whatever unit
                        ' they had.
                        ElseIf .ZoomFactor <> 1 Then
                            'One Side was given:
                            svgDocument.Width = New Svg.SvgUnit(Svg.SvgUnitType.Pixel, CSng(svgDocument.Width.Value * .ZoomFactor))
                            svgDocument.Height = New Svg.SvgUnit(Svg.SvgUnitType.Pixel, CSng(svgDocument.Height.Value * .ZoomFactor))
                        End If
                    End With
                End If
                ' IconSize does not affect SVG rendering; only Width, Height and ZoomFactor do.
                profileImage = svgDocument.Draw
            Else
                ' Checked only after the SVG test fails, so text containing both markers is
                ' treated as SVG. Text matching neither leaves profileImage as Nothing.
                If ShouldBeCCIconContent(textresource) = True Then
                    If DefiningCode = "" Then
                        DefiningType = ResourceType.CCIcon
                        DefiningCode = textresource
                        If OutputDefinitionOnly = True Then Return Nothing
                    End If
                    ' A theme other than Preset becomes a ColorTheme passed to the renderer; it is
                    ' applied only in the sized call below.
                    Dim colorOverwrite As ColorTheme = Nothing
                    If IconingSettings IsNot Nothing Then
                        If IconingSettings.ColorTheme <> PredefinedColorThemeNames.Preset Then
                            colorOverwrite = New ColorTheme(IconingSettings.ColorTheme)
                        End If
                    End If

                    ' A size is applied only when both Width and Height are set; IconSize and
                    ' ZoomFactor are not consulted for definition text. The
                    ' IconingSettings(IconSize) constructor sets both sides, and
                    ' NewSetting(IconSize) sets neither.
                    If IconingSettings IsNot Nothing AndAlso Not (Double.IsNaN(IconingSettings.Width) Or Double.IsNaN(IconingSettings.Height)) Then
                        'Zoom and ColorOverwrite on:
                        If Not Double.IsNaN(IconingSettings.Width) AndAlso Not Double.IsNaN(IconingSettings.Height) Then
                            'Both sides are given and must be observed:
                            descriptionSize = New Size(CInt(IconingSettings.Width), CInt(IconingSettings.Height)) 'Given Size
                            profileImage = BitmapDefinition.DefinitionToBMP(textresource, descriptionSize, colorOverwrite) 'Loaded Image
                        End If
                    Else
                        'Zoom and ColorOverwrite off:
                        profileImage = BitmapDefinition.DefinitionToBMP(textresource, -1, 0, 0, Nothing)
                    End If

                End If

            End If

            ' Returns Nothing for text that is neither SVG nor icon definition, and in
            ' definition-only mode.
            Return profileImage
        End Function

        ''' <summary>
        ''' Converts through Icon.ToBitmap and reuses the Bitmap overload, so icons get the same
        ''' sizing rules; a Nothing icon throws.
        ''' </summary>
        Public Shared Function GetImageAsPNG(Resource As Icon, Optional IconingSettings As IconingSettings = Nothing) As Image
            Return GetImageAsPNG(Resource.ToBitmap, IconingSettings)
        End Function

        ' Data comming from a cc folder:
        Private Shared Function IsCompressedData(Data As Byte()) As Integer
            'Deliver 0 if non compressed data, -1 if data stream is zip or 1 if data is gzip.
            Dim myReturn As Integer = 0
            ' The ZIP signature is tested first, so data cannot be reported as both kinds.
            If IsPKZipCompressedData(Data) = True Then
                myReturn = -1
            Else
                If IsGZipCompressedData(Data) = True Then myReturn = 1
            End If
            Return myReturn
        End Function
        ''' <summary>
        ''' Compares the first two bytes, read as a UInt16 in machine byte order, with a fixed
        ''' constant; at least three bytes are required.
        ''' </summary>
        Private Shared Function IsGZipCompressedData(ByVal Data() As Byte) As Boolean
            Dim myReturn As Boolean
            'Paramter überprüfen
            If (Data IsNot Nothing) AndAlso (Data.Length > 2) Then
                'prüfen, ob mit den ersten beiden Bytes gezipped wurde
                myReturn = (BitConverter.ToUInt16(Data, 0) = 35615)
            Else
                myReturn = False
            End If
            Return myReturn
        End Function
        ''' <summary>
        ''' Compares the first four bytes, read as an Int32 in machine byte order, with a fixed
        ''' constant; at least four bytes are required.
        ''' </summary>
        Private Shared Function IsPKZipCompressedData(ByVal Data() As Byte) As Boolean
            Dim myReturn As Boolean
            'Paramter überprüfen
            If (Data IsNot Nothing) AndAlso (Data.Length > 3) Then
                'prüfen, ob mit den ersten vier Bytes gezipped wurde
                myReturn = (BitConverter.ToInt32(Data, 0) = 67324752)
            Else
                myReturn = False
            End If
            Return myReturn
        End Function

        ''' <summary>
        ''' Case-sensitive substring test for an opening and a closing svg tag; no XML parsing is
        ''' done.
        ''' </summary>
        Private Shared Function ShouldBeSVGFileContent(Text As String) As Boolean
            Dim RC As Boolean = False
            If Text.Contains("<svg") _
        AndAlso Text.Contains("/svg>") Then RC = True
            Return RC
        End Function
        ''' <summary>
        ''' Case-sensitive substring test; the marker may appear anywhere in the text.
        ''' </summary>
        Private Shared Function ShouldBeCCIconContent(Text As String) As Boolean
            Dim RC As Boolean = False
            If Text.Contains("CCIcon") Then RC = True
            Return RC
        End Function

        ''' <summary>
        ''' The settings have no size, zoom 1 and the Preset theme, so images keep their natural
        ''' size.
        ''' </summary>
        Public Shared Function NewSetting() As IconingSettings
            Return New IconingSettings
        End Function
        ''' <summary>
        ''' Sets only IconSize and leaves Width and Height as NaN, unlike the
        ''' IconingSettings(IconSize) constructor, so only bitmap resizing and ZIP bitmap matching
        ''' use the value.
        ''' </summary>
        Public Shared Function NewSetting(IconSize As Integer) As IconingSettings
            Dim s As New IconingSettings
            With s
                .IconSize = IconSize
            End With
            Return s
        End Function
        ''' <summary>
        ''' Sets Width and Height but leaves IconSize at 0 even when both are equal, unlike the
        ''' two-argument constructor.
        ''' </summary>
        Public Shared Function NewSetting(Width As Integer, Height As Integer) As IconingSettings
            Dim s As New IconingSettings
            With s
                .Width = Width
                .Height = Height
            End With
            Return s
        End Function
        ''' <summary>
        ''' The zoom affects only SVG rendering.
        ''' </summary>
        Public Shared Function NewSetting(ZoomFactor As Double) As IconingSettings
            Dim s As New IconingSettings
            With s
                .ZoomFactor = ZoomFactor
            End With
            Return s
        End Function


        ''' <summary>
        ''' Width and Height, when both are set, win over IconSize; with neither set, the natural
        ''' size is kept. A 48 by 48 image with IconSize 32 becomes a new 32 by 32 bitmap.
        ''' Non-square targets stretch without keeping the aspect ratio. When no resize is needed,
        ''' the same instance comes back.
        ''' </summary>
        Private Shared Function ResizeImageToSetting(Image As Image, IconingSettings As IconingSettings) As Image
            'Image is the image to work with.
            'IconSize is a pre-Value:
            Dim buildingX As Integer = Image.Size.Width
            Dim buildingY As Integer = Image.Size.Height
            'Change the sizes if it defined differently:
            If IconingSettings IsNot Nothing Then
                If Not Double.IsNaN(IconingSettings.Width) AndAlso Not Double.IsNaN(IconingSettings.Height) Then
                    buildingX = CInt(IconingSettings.Width)
                    buildingY = CInt(IconingSettings.Height)
                Else
                    If IconingSettings.IconSize > 0 Then
                        buildingX = IconingSettings.IconSize
                        buildingY = IconingSettings.IconSize
                    End If
                End If
                'Is the size the same?
                If Image.Width <> buildingX OrElse Image.Height <> buildingY Then
                    'No – resize by redrawing, edit the same Image and return this:
                    Dim myBitmap As New Bitmap(buildingX, buildingY)
                    Dim g As Graphics = Graphics.FromImage(myBitmap)
                    g.DrawImage(Image, 0, 0, buildingX, buildingY)
                    g.Dispose()
                    Return myBitmap
                Else
                    'The size is as defined. Nothing more can be done:
                    Return Image
                End If
            Else
                'There is nothing defined in the IconingSettings:
                Return Image
            End If
        End Function

        ''' <summary>
        ''' Rewinds to the start because CopyTo leaves the position at the end. StreamReader decodes
        ''' as UTF-8 unless a byte order mark says otherwise.
        ''' </summary>
        Private Shared Function GetStringFromStream(Stream As Stream) As String
            If Stream IsNot Nothing Then
                Stream.Position = 0
                Dim sr As New StreamReader(Stream)
                Return sr.ReadToEnd
            Else
                Return ""
            End If
        End Function

        ''' <summary>
        ''' Rewrites six-digit hex colors written as ":#rrggbb;" or "\"#rrggbb\"". The distinct
        ''' colors, in order of first appearance, are mapped one to one onto SVGNewColor or the
        ''' theme colors.
        ''' </summary>
        Private Shared Function ReplaceColors(S As String, IconingSettings As IconingSettings) As String
            Dim Result = S
            '(1) Preperation
            If IconingSettings IsNot Nothing Then
                If IconingSettings.SVGNewColor.Count > 0 OrElse Not IconingSettings.ColorTheme = PredefinedColorThemeNames.Preset Then
                    ' Returns S unchanged when settings are missing or ask for no color change.
                    Dim TS As String = ""
                    Dim PositionList As List(Of Integer) = Nothing
                    Dim SVGParts As New List(Of String)
                    Dim SVGClosingParts As New Dictionary(Of String, String)
                    Dim ColorManager As New Dictionary(Of Color, List(Of Integer))
                    Dim ColorList As New List(Of Color)
                    'Change the SVG Colors to the given ones. Search for something like:
                    'style:#33ff44 or
                    '"#12aabc"
                    '== FINDING COLOR DEFINITIONS ==
                    TS = ":#"
                    SVGParts.Add(TS)
                    SVGClosingParts.Add(TS, ";")
                    TS = """#"
                    SVGParts.Add(TS)
                    SVGClosingParts.Add(TS, """")
                    'Tokens entsprechen jetzt STARTWORTE. Der zugehörige CLosing Token ist dann:
                    For startpos = 1 To S.Length - 8
                        ' At each position, a start token counts only when its closing token sits
                        ' exactly six characters after the token. In fill:#33ff44; the ":#" at
                        ' position p has its ";" at p + 8. Positions past Length - 8 are not
                        ' examined, and three-digit colors never match.
                        For Each mySVGToken In SVGParts
                            If Mid(S, startpos, mySVGToken.Length) = mySVGToken Then
                                'Wort gefunden. Folgender Closing Token?
                                If Mid(S, startpos + 6 + mySVGToken.Length, SVGClosingParts(mySVGToken).Length) = SVGClosingParts(mySVGToken) Then
                                    'Wort und Color gefounden. Color & PositionList (letzteres NUR beim ersten):
                                    Dim newColor = "#" & Mid(S, startpos + mySVGToken.Length, 6)
                                    Dim RealColorType = RGBColor.ColorFromHexString(newColor)
                                    If ColorList.Contains(RealColorType) = False Then
                                        ColorList.Add(RealColorType)
                                        PositionList = New List(Of Integer)
                                        ColorManager.Add(RealColorType, PositionList)
                                    End If
                                    ColorManager(RealColorType).Add(startpos + mySVGToken.Length)
                                    Exit For
                                End If
                            End If
                        Next mySVGToken
                    Next startpos
                    '== IN COLORLIST DIE ORIGINALFARBEN ==
                    'First check where to get the colors:
                    Dim newColorSetting() As Color = Nothing
                    ' Explicit SVGNewColor wins over the theme when both are set.
                    If IconingSettings.SVGNewColor.Count > 0 Then
                        'svgNewColor
                        newColorSetting = IconingSettings.SVGNewColor.ToArray
                    ElseIf Not IconingSettings.ColorTheme = PredefinedColorThemeNames.Preset Then
                        'using color Theme:
                        Dim themeS = New ColorTheme(IconingSettings.ColorTheme)
                        Dim templateColors As New List(Of Color)
                        Dim themeSArray() = themeS.ThemeColors.Values.ToArray
                        Dim index = 0
                        ' Theme colors are repeated in cycle until there are as many as found
                        ' colors. For example, 3 theme colors and 5 SVG colors give t0, t1, t2,
                        ' t0, t1.
                        Do
                            Dim mColor = themeSArray(index)
                            templateColors.Add(mColor)
                            index += 1
                            If index >= themeSArray.Length Then index = 0
                        Loop Until templateColors.Count >= ColorList.Count
                        newColorSetting = templateColors.ToArray
                    End If

                    ' Because ColorList holds distinct colors, IndexOf equals the loop position.
                    ' Colors beyond the length of newColorSetting, and entries that are
                    ' Color.Empty, are left as they are.
                    For Each myColor In ColorList
                        Dim tPosi = ColorList.IndexOf(myColor)
                        If tPosi >= 0 AndAlso tPosi < newColorSetting.Length Then
                            Dim newColor As Color
                            newColor = newColorSetting(tPosi)
                            '== DIE ÄNDERUNG ==
                            If newColor.IsEmpty = False Then
                                ' The first character of the hex string is dropped so only the
                                ' digits are written over the six recorded characters.
                                Dim NewColorText = RGBColor.HexStringFromColor(newColor)
                                NewColorText = Mid(NewColorText, 2)
                                For Each newIndexPosition In ColorManager(myColor)
                                    ' The Mid statement overwrites in place without changing the
                                    ' length of S, so positions recorded earlier stay valid for
                                    ' every later replacement.
                                    Mid(S, newIndexPosition) = NewColorText
                                Next newIndexPosition
                            End If
                        End If
                    Next myColor
                End If
            End If
            Return S
        End Function


    End Class

    ''' <summary>
    ''' Double.NaN for Width and Height and 0 for IconSize mean "not set"; the rendering code tests
    ''' for these values rather than for a flag.
    ''' </summary>
    Public Class IconingSettings
        Property Width As Double = Double.NaN
        Property Height As Double = Double.NaN
        Property InternalName As String = String.Empty
        ''' <summary>
        ''' Multiplies the SVG output size only; bitmaps and definition text ignore it.
        ''' </summary>
        Property ZoomFactor As Double = 1
        Property IconSize As Integer = 0
        ''' <summary>
        ''' Index i replaces the i-th distinct SVG color in order of first appearance; an empty list
        ''' leaves SVG colors to ColorTheme.
        ''' </summary>
        Property SVGNewColor As New List(Of Color)
        ''' <summary>
        ''' Preset means the resource keeps its own colors.
        ''' </summary>
        Property ColorTheme As PredefinedColorThemeNames = PredefinedColorThemeNames.Preset

        Public Sub New()
            MyBase.New
        End Sub
        ''' <summary>
        ''' Creates a IconingSetting with a given Icon Size (both sizes identical).
        ''' </summary>
        ''' <param name="IconSize">Frame size</param>
        Public Sub New(IconSize As Integer)
            MyBase.New()
            ' Setting Width and Height as well makes SVG and definition text render at this size,
            ' not only bitmaps.
            Me.IconSize = IconSize
            Me.Width = IconSize
            Me.Height = IconSize
        End Sub
        ''' <summary>
        ''' Creates a IconingSetting with given frame sizes in pixels.
        ''' </summary>
        ''' <param name="IconWidth">Frame width.</param>
        ''' <param name="IconHeight">Frame height.</param>
        Public Sub New(IconWidth As Double, IconHeight As Double)
            MyBase.New()
            Me.Width = IconWidth
            Me.Height = IconHeight
            'Same sized:
            If Me.Width = Me.Height Then
                ' IconSize is filled only for a square frame, and CInt rounds to even, so 24.5
                ' gives 24.
                Me.IconSize = CInt(Me.Width)
            Else
                'Unequal
            End If
        End Sub

    End Class
End Namespace
#Enable Warning BC42105

' Describes one icon: a canvas size, a background, a colour theme and numbered child layers, each
' a predefined form or a font character. Callers build a definition, store it with GetXML and
' rebuild it with FromXML, which adds one child through AddNewForm for each Child element it
' meets. Rendering goes through the shared DefinitionToBMP and DefinitionToICO overloads, which
' all reach Elements.GenerateBitmap; the string overloads parse the XML first and fall back to a
' fresh definition on failure. The XML writers format numbers with the culture the constructor
' prepares. GetSVGTrial turns GDI+ glyph outlines into SVG path data.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text
Imports System.Xml
Imports Elribex.Foundation.Basics

Namespace Elribex.Foundation.Controls.Bitmaps
''' <summary>
''' Every property starts at a fixed value, and a fresh instance is the reference for defaults:
''' WriteXMLShort leaves out any value equal to a new instance's value, and FromXML starts from a
''' new instance, so an omitted element reads back as that default.
''' </summary>
Public Class BitmapDefinition

#Region "Daten"
    Public Property Name As String = ""
    Public Property Width As Integer = 32
    Public Property Height As Integer = 32
    Public Property FormStretchY As Boolean = False

    ''' <summary>
    ''' Replaced as a whole by FromXML when the ColorTheme element closes, so a document without
    ''' that element keeps the Preset theme set here.
    ''' </summary>
    Public Property ColorTheme As Drawing.ColorTheme = Drawing.ColorTheme.Preset()
    Public Property ColorThemeImportant As Boolean = False
    Public Property ColorTransformation As Drawing.ColorTheme.ColorThemeTransfomation = Drawing.ColorTheme.ColorThemeTransfomation.normal

    Public Property BackgroundTransparent As Boolean = False
    Public Property BackgroundColor As Drawing.ColorMeaning = Drawing.ColorMeaning.Text_bright_1
    Public Property ApplyBackgroundGradient As Boolean = False
    Public Property BackgroundColorOpaqueness As Integer = 100
    Public Property BackgroundGradientOpaqueness As Integer = 100
    Public Property BackgroundGradientColor As Drawing.ColorMeaning = Drawing.ColorMeaning.Text_bright_1
    Public Property BackgroundGradientAngle As Single = 0

    ''' <summary>
    ''' Keyed by child ID. AddNewForm and AddNewCharacter derive the next ID from Count, so the keys
    ''' must stay 0 to Count-1 for new children to get unused keys.
    ''' </summary>
    Public Property Children As New Dictionary(Of Integer, BitmapChildDefinition)
#End Region

#Region "Konstrukto 02"
    ''' <summary>
    ''' Erstellt ein neues Bild
    ''' </summary>
    Sub New()
        ' A new definition always holds child 0. FromXML clears it before rebuilding the children
        ' from the document.
        Dim FirstChild As New BitmapChildDefinition
        Children.Add(0, FirstChild)

        ' The clone is a separate, writable culture, so its number format can be changed without
        ' affecting any culture shared elsewhere.
        XMLCulture = CType(New Globalization.CultureInfo("En-US", True).Clone, Globalization.CultureInfo)

        ' With "." as decimal separator and no group separator, a Single such as 1234.5 is written
        ' as "1234.5" whatever the machine culture is, which FromXML's ReadContentAsFloat can
        ' parse.
        XMLCulture.NumberFormat.NumberDecimalSeparator = "."
        XMLCulture.NumberFormat.NumberGroupSeparator = ""
        XMLCulture.DateTimeFormat.FullDateTimePattern = "yyyy-MM-ddThh:mm:ss"
    End Sub
#End Region

#Region "Methoden Formen/Character hinzufügen"
    ''' <summary>
    ''' Adds a predefined form (Arrow) that points back to this definition and returns its ID. With
    ''' keys 0 and 1 present, Count is 2, so the new child gets ID 2; if the keys had a gap, for
    ''' example 0 and 2, Count would also be 2 and Dictionary.Add would throw because that key
    ''' already exists.
    ''' </summary>
    Public Function AddNewForm() As Integer
        Dim NewChild As New BitmapChildDefinition
        NewChild.IsPredefinedForm = True
        NewChild.Parent = Me
        NewChild.Form = FormEnumeration.Arrow

        ' FromXML depends on this: its children get IDs 0, 1, 2 in document order, whatever their
        ' Index elements say.
        Dim NewChildID As Integer = Children.Count
        Children.Add(NewChildID, NewChild)
        Return NewChildID
    End Function
    ''' <summary>
    ''' Same ID scheme as AddNewForm, but the child is a character layer that starts with the "@"
    ''' character code.
    ''' </summary>
    Public Function AddNewCharacter() As Integer
        Dim NewChild As New BitmapChildDefinition
        NewChild.IsPredefinedForm = False
        NewChild.Parent = Me
        NewChild.CharacterCode = Asc("@")

        Dim NewChildID As Integer = Children.Count
        Children.Add(NewChildID, NewChild)
        Return NewChildID
    End Function
#End Region

#Region "SVG - Versuchsphase"
    ''' <summary>
    ''' Public entry to the SVG export. It has no Try block, so exceptions from path creation or the
    ''' XmlWriter reach the caller.
    ''' </summary>
    Public Function GetSVGTrial() As String
        Return WriteSVG()
    End Function

    ''' <summary>
    ''' Writes an SVG document into a StringBuilder. The header comments carry the assembly name and
    ''' version, the user name and the local time. Each child then becomes one path element whose d
    ''' attribute is traced from a GDI+ character outline.
    ''' </summary>
    Private Function WriteSVG() As String
        Dim Definition As New BitmapDefinition
        Dim DefaultChild As New BitmapChildDefinition

        Dim XMLSettings As New XmlWriterSettings
        With XMLSettings
            .Encoding = Encoding.UTF8
            .Indent = True
        End With

        Dim Writer As New StringBuilder
        Dim SVGWriter As XmlWriter = XmlWriter.Create(Writer, XMLSettings)

        Dim DocumentWriter As New XmlDocument
        DocumentWriter.PreserveWhitespace = True
        DocumentWriter.WriteContentTo(SVGWriter)

        DocumentWriter.InsertBefore(DocumentWriter.CreateXmlDeclaration("1.0", "utf-8", ""), DocumentWriter.DocumentElement)

        ' WriteStartDocument must come before the DOCTYPE and the comments, because an XmlWriter
        ' only accepts the XML declaration as the first output.
        SVGWriter.WriteStartDocument()
        SVGWriter.WriteDocType("svg", Nothing, Nothing, Nothing)

        SVGWriter.WriteComment("Elribex_Consult ccIcon")
        SVGWriter.WriteComment("Creator: " & My.Application.Info.AssemblyName & " " & My.Application.Info.Version.ToString)
        SVGWriter.WriteComment("User: " & Environment.UserName)
        SVGWriter.WriteComment("Creationtime: " & Now.ToLongDateString & " " & Now.ToLongTimeString)

        SVGWriter.WriteStartElement("svg", "http://www.w3.org/2000/svg")


        With SVGWriter
            Dim ExampleChild As New BitmapChildDefinition
            With ExampleChild
                .CharacterCode = Asc("@")
                .CharacterFontname = "Arial"
                .CharacterFontSize = 100
                .CharacterFontStyle = FontStyle.Regular
            End With

            ' One path element is written per key of Children, in the dictionary's enumeration
            ' order.
            For Each ChildID In Children.Keys
                Dim ChildDef As BitmapChildDefinition = Children(ChildID)

                Dim CharacterPaths As List(Of GraphicsPath) = BitmapFromCharacter.Path_Character(100, 100, ExampleChild)

                ' Only the first path of the returned list is converted. First throws if the list
                ' is empty.
                Dim TheGraphicsPath As GraphicsPath = CharacterPaths.First

                Dim Ret As String = ""
                Dim Cmd As String = ""
                ' 0 after a move or line point, 1 while a Bezier run is open. With point types
                ' 0,3,3,3 the data becomes "Mx0,y0Cx1,y1 x2,y2 x3,y3": SVG applies the last
                ' command again to further coordinate pairs, so the C is written only once per
                ' run.
                Dim LastSVGStartType As Integer = 0
                For k As Integer = 0 To TheGraphicsPath.PointCount - 1
                    ' GDI+ point types (low three bits): 0 starts a figure, 1 is a line point and
                    ' 3 is a cubic Bezier point; flag bits such as close-subpath 128 are masked
                    ' off. A start gets M, a line point L, the first Bezier point of a run C,
                    ' further ones a space.
                    Dim PointType As Integer = TheGraphicsPath.PathTypes(k) And 7
                    If PointType = 0 Then
                        LastSVGStartType = 0
                        Cmd = "M"
                    ElseIf PointType = 1 Then
                        LastSVGStartType = 0
                        Cmd = "L"
                    ElseIf PointType = 3 Then
                        If LastSVGStartType = 0 Then
                            LastSVGStartType = 1
                            Cmd = "C"
                        Else
                            Cmd = " "
                        End If
                    End If
                    ' Single.ToString uses the current culture. Under a culture with a decimal
                    ' comma, 1.5 becomes "1,5", and Replace turns it back into "1.5"; the comma
                    ' between X and Y is then the only comma in each pair.
                    Ret &= Cmd & Replace(TheGraphicsPath.PathPoints(k).X.ToString, ",", ".") & "," & Replace(TheGraphicsPath.PathPoints(k).Y.ToString, ",", ".")
                Next
                ' A single z closes the figure that is open at the end of the data. Earlier
                ' figures are only ended by their next M.
                Ret &= "z"

                ' The paths are disposed once their points have been copied into Ret, so no GDI+
                ' handle outlives one child's iteration.
                For Each CharacterPath As GraphicsPath In CharacterPaths
                    CharacterPath.Dispose()
                Next

                .WriteStartElement("path")
                .WriteAttributeString("d", Ret)
                .WriteAttributeString("transform", "scale(15)")
                .WriteEndElement()

            Next

            ' Closes the svg root element. Close also flushes into the StringBuilder, and
            ' Writer.ToString is read only after that.
            .WriteEndElement()

            .WriteEndDocument()
            .Flush()
            .Close()
        End With

        Return Writer.ToString
    End Function
#End Region

#Region "Methoden XML Import/Exort"
    ''' <summary>
    ''' Returns the compact XML that FromXML reads back. On any writer error the result is an empty
    ''' string, not an exception.
    ''' </summary>
    Public Function GetXML() As String
        Return WriteXMLShort()
    End Function

    ''' <summary>
    ''' Compact form: each value is compared with a new BitmapDefinition or a new
    ''' BitmapChildDefinition, and only differing values are written. Related values travel as a
    ''' group that is written whole when any member differs, so Width and Height both go out even if
    ''' only Height changed.
    ''' </summary>
    Private Function WriteXMLShort() As String
        Dim Ret As String
        Try
            Dim XMLSettings As New XmlWriterSettings()
            Dim DefDefinition As New BitmapDefinition
            Dim DefaultChildDef As New BitmapChildDefinition

            Dim Builder As New StringBuilder
            Dim Writer As XmlWriter = XmlWriter.Create(Builder)

            With Writer
                .WriteStartDocument()
                .WriteStartElement("CCIcon")

                ' An empty or default name produces no Name element. FromXML then keeps the
                ' default.
                If DefDefinition.Name <> Me.Name Then
                    .WriteElementString("Name", Me.Name)
                End If

                If Me.Width <> DefDefinition.Width OrElse Me.Height <> DefDefinition.Height Then
                    .WriteStartElement("Size")
                    .WriteElementString("Width", Me.Width.ToString)
                    .WriteElementString("Height", Me.Height.ToString)
                    .WriteEndElement()
                End If

                If Me.BackgroundTransparent <> DefDefinition.BackgroundTransparent OrElse Me.BackgroundColor <> DefDefinition.BackgroundColor OrElse Me.BackgroundColorOpaqueness <> DefDefinition.BackgroundColorOpaqueness Then
                    .WriteStartElement("Backcolor")
                    ' VB converts True to -1, so Math.Abs yields 1 and False yields 0.
                    ' ReadContentAsBoolean accepts "1" and "0".
                    .WriteElementString("Transparent", Math.Abs(CType(Me.BackgroundTransparent, Integer)).ToString)
                    .WriteElementString("BackcolorIndex", CType(Me.BackgroundColor, Integer).ToString)
                    .WriteElementString("BackcolorOpaqueness", Me.BackgroundColorOpaqueness.ToString(XMLCulture))
                    .WriteEndElement()
                End If

                ' The background gradient's colour, opaqueness and angle are written only inside
                ' this group. They therefore survive a round trip only while the flag differs from
                ' its default.
                If Me.ApplyBackgroundGradient <> DefDefinition.ApplyBackgroundGradient Then
                    .WriteStartElement("BackGradient")
                    .WriteElementString("ApplyBackgroundGradient", Math.Abs(CType(Me.ApplyBackgroundGradient, Integer)).ToString)
                    ' The element names of colour and opaqueness are crossed against the
                    ' properties here, in WriteXMLFull and in FromXML alike, so a round trip
                    ' restores each value to its own property. Changing only one side would
                    ' exchange the two values.
                    .WriteElementString("BackgroundGradientOpaqueness", CType(Me.BackgroundGradientColor, Integer).ToString)
                    .WriteElementString("BackgroundGradientColor", Me.BackgroundGradientOpaqueness.ToString(XMLCulture))
                    .WriteElementString("BackgroundGradientAngle", Me.BackgroundGradientAngle.ToString(XMLCulture))
                    .WriteEndElement()
                End If

                ' The theme is always written in full, each colour under the short enum name, so
                ' FromXML can replace the whole theme.
                .WriteStartElement("ColorTheme")

                ' Each ColorMeaning is cast to ColorMeaningShort for the tag name, so the short
                ' tags (Td1, Ac1, ...) are what FromXML must match. ToArgb gives a signed Int32,
                ' for example -1 for opaque white, which Color.FromArgb(Integer) turns back into
                ' the same colour.
                For Each Meaning In Me.ColorTheme.ThemeColors.Keys
                    .WriteElementString(CType(Meaning, Drawing.ColorMeaningShort).ToString, Me.ColorTheme.ThemeColors(Meaning).ToArgb.ToString)
                Next
                If Me.ColorThemeImportant <> DefDefinition.ColorThemeImportant Then
                    ' Negating the VB value -1 of True gives 1, the same result as the Math.Abs
                    ' form used elsewhere.
                    .WriteElementString("ColorThemeImportant", (-CType(Me.ColorThemeImportant, Integer)).ToString)
                End If
                If Me.ColorTransformation <> DefDefinition.ColorTransformation Then
                    .WriteElementString("ColorTransformation", CType(Me.ColorTransformation, Integer).ToString)
                End If

                .WriteEndElement()

                .WriteStartElement("Children")

                ' The Index written for each child is ignored by FromXML, which numbers the
                ' children again from 0 in this enumeration order.
                For Each ID In Me.Children.Keys
                    Dim Child As BitmapChildDefinition = Me.Children(ID)

                    .WriteStartElement("Child")
                    .WriteElementString("Index", ID.ToString)

                    If Child.Name <> DefaultChildDef.Name Then
                        .WriteElementString("ChildName", Child.Name)
                    End If

                    ' Always written under the short tag IsPr, because AddNewForm in FromXML sets
                    ' IsPredefinedForm to True; without this element a character child would come
                    ' back as a form.
                    .WriteElementString("IsPr", Math.Abs(CType(Child.IsPredefinedForm, Integer)).ToString)
                    .WriteElementString("Form", CType(Child.Form, Integer).ToString)

                    ' Written only when True. When the element is absent, FromXML leaves the value
                    ' a new child from AddNewForm already has.
                    If Child.ApplyFillStyle = True Then
                        .WriteElementString("ApplyFillStyle", (-CType(Child.ApplyFillStyle, Integer)).ToString)
                    End If

                    If Child.FillColor <> DefaultChildDef.FillColor Then
                        .WriteElementString("FillColor", CType(Child.FillColor, Integer).ToString)
                    End If

                    If Child.FillColorOpaqueness <> DefaultChildDef.FillColorOpaqueness Then
                        .WriteElementString("FillColorOpaqueness", Child.FillColorOpaqueness.ToString)
                    End If

                    If Child.FillStyle <> DefaultChildDef.FillStyle Then
                        .WriteElementString("FillStyle", CType(Child.FillStyle, Integer).ToString)
                    End If

                    ' Angle, gradient colour and gradient opaqueness are written only together
                    ' with a True ApplyGradient, so while the gradient is off they are not stored.
                    If Child.ApplyGradient = True Then
                        .WriteElementString("ApplyGradient", Math.Abs(CType(Child.ApplyGradient, Integer)).ToString)

                        .WriteElementString("FormGradientAngle", Child.FormGradientAngle.ToString(XMLCulture))
                        .WriteElementString("GradientColor", CType(Child.GradientColor, Integer).ToString)
                        .WriteElementString("GradientColorOpaqueness", Child.GradientColorOpaqueness.ToString(XMLCulture))
                    End If

                    ' The outline colour, opaqueness, width and style are nested under a True
                    ' FormOutline and, within that, are written only when they differ from the
                    ' child defaults.
                    If Child.FormOutline = True Then
                        .WriteElementString("FormOutline", Math.Abs(CType(Child.FormOutline, Integer)).ToString(XMLCulture))
                        If Child.OutlineColor <> DefaultChildDef.OutlineColor Then
                            .WriteElementString("OutlineColor", CType(Child.OutlineColor, Integer).ToString)
                        End If

                        If Child.LineColorOpaqueness <> DefaultChildDef.LineColorOpaqueness Then
                            .WriteElementString("LineColorOpaqueness", Child.LineColorOpaqueness.ToString)
                        End If

                        If Child.OutlineLineWidth <> DefaultChildDef.OutlineLineWidth Then
                            .WriteElementString("OutlineLineWidth", Child.OutlineLineWidth.ToString)
                        End If

                        If Child.LineStyle <> DefaultChildDef.LineStyle Then
                            .WriteElementString("LineStyle", CType(Child.LineStyle, Integer).ToString)
                        End If

                    End If


                    ' The font name and character code are always written, the font size and style
                    ' only as a pair.
                    .WriteElementString("FontName", Child.CharacterFontname)
                    If Child.CharacterFontSize <> DefaultChildDef.CharacterFontSize OrElse Child.CharacterFontStyle <> DefaultChildDef.CharacterFontStyle Then
                        .WriteElementString("FontSize", Child.CharacterFontSize.ToString(XMLCulture))
                        .WriteElementString("FontStyle", CType(Child.CharacterFontStyle, Integer).ToString(XMLCulture))
                    End If
                    .WriteElementString("CharacterCode", Child.CharacterCode.ToString)

                    ' Shift, flip and visibility values go out in pairs: a change to either member
                    ' writes both.
                    If Child.FormShiftX <> DefaultChildDef.FormShiftX OrElse Child.FormShiftY <> DefaultChildDef.FormShiftY Then
                        .WriteElementString("FormShiftX", Child.FormShiftX.ToString(XMLCulture))
                        .WriteElementString("FormShiftY", Child.FormShiftY.ToString(XMLCulture))
                    End If

                    If Child.FormRotation <> DefaultChildDef.FormRotation Then
                        .WriteElementString("FormRotation", Child.FormRotation.ToString(XMLCulture))
                    End If
                    If Child.FormScale <> DefaultChildDef.FormScale Then
                        .WriteElementString("FormScale", Child.FormScale.ToString(XMLCulture))
                    End If

                    If Child.FormHeightFactor <> DefaultChildDef.FormHeightFactor Then
                        .WriteElementString("FormHeightFactor", Child.FormHeightFactor.ToString(XMLCulture))
                    End If

                    If Child.FormFill <> DefaultChildDef.FormFill Then
                        .WriteElementString("FormFill", Math.Abs(CType(Child.FormFill, Integer)).ToString(XMLCulture))
                    End If

                    If Child.FormFlipX <> DefaultChildDef.FormFlipX OrElse Child.FormFlipY <> DefaultChildDef.FormFlipY Then
                        .WriteElementString("FormFlipX", Math.Abs(CType(Child.FormFlipX, Integer)).ToString(XMLCulture))
                        .WriteElementString("FormFlipY", Math.Abs(CType(Child.FormFlipY, Integer)).ToString(XMLCulture))
                    End If

                    ' The tags VisibleFrom and VisibleUpTo are shorter than the property names,
                    ' and FromXML matches exactly these tags.
                    If Child.VisibleFromSize <> DefaultChildDef.VisibleFromSize OrElse Child.VisibleUpToSize <> DefaultChildDef.VisibleUpToSize Then
                        .WriteElementString("VisibleFrom", Child.VisibleFromSize.ToString(XMLCulture))
                        .WriteElementString("VisibleUpTo", Child.VisibleUpToSize.ToString(XMLCulture))
                    End If


                    .WriteEndElement()
                Next
                .WriteEndElement()

                .WriteEndElement()

                .WriteEndDocument()
                .Flush()
                .Close()

            End With

            Ret = Builder.ToString
        Catch
            ' Any failure while writing, for example from a property getter or the XmlWriter,
            ' yields an empty string instead of partial XML.
            Ret = ""
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Full form: every value is written, whether default or not. It differs from the compact form
    ''' in using the long tag IsPredefinedForm and in wrapping the font values in a Font element.
    ''' FromXML reads both forms, because it matches only the innermost element name.
    ''' </summary>
    Private Function WriteXMLFull() As String
        Dim Ret As String
        Try
            Dim XMLSettings As New XmlWriterSettings()
            Dim DefDefinition As New BitmapDefinition
            Dim DefaultChildDef As New BitmapChildDefinition

            Dim Builder As New StringBuilder
            Dim Writer As XmlWriter = XmlWriter.Create(Builder)

            With Writer
                .WriteStartDocument()
                .WriteStartElement("CCIcon")

                .WriteElementString("Name", Me.Name)

                .WriteStartElement("Size")
                .WriteElementString("Width", Me.Width.ToString)
                .WriteElementString("Height", Me.Height.ToString)
                .WriteEndElement()

                .WriteStartElement("Backcolor")
                .WriteElementString("Transparent", Math.Abs(CType(Me.BackgroundTransparent, Integer)).ToString)
                .WriteElementString("BackcolorIndex", CType(Me.BackgroundColor, Integer).ToString)
                .WriteElementString("BackcolorOpaqueness", Me.BackgroundColorOpaqueness.ToString(XMLCulture))
                .WriteEndElement()

                .WriteStartElement("BackGradient")
                .WriteElementString("ApplyBackgroundGradient", Math.Abs(CType(Me.ApplyBackgroundGradient, Integer)).ToString)
                .WriteElementString("BackgroundGradientOpaqueness", CType(Me.BackgroundGradientColor, Integer).ToString)
                .WriteElementString("BackgroundGradientColor", Me.BackgroundGradientOpaqueness.ToString(XMLCulture))
                .WriteElementString("BackgroundGradientAngle", Me.BackgroundGradientAngle.ToString(XMLCulture))
                .WriteEndElement()

                .WriteStartElement("ColorTheme")
                For Each Meaning In Me.ColorTheme.ThemeColors.Keys
                    .WriteElementString(CType(Meaning, Drawing.ColorMeaningShort).ToString, Me.ColorTheme.ThemeColors(Meaning).ToArgb.ToString)
                Next
                .WriteElementString("ColorThemeImportant", (-CType(Me.ColorThemeImportant, Integer)).ToString)
                .WriteElementString("ColorTransformation", CType(Me.ColorTransformation, Integer).ToString)

                .WriteEndElement()

                .WriteStartElement("Children")

                For Each ID In Me.Children.Keys
                    Dim Child As BitmapChildDefinition = Me.Children(ID)

                    .WriteStartElement("Child")
                    .WriteElementString("Index", ID.ToString)
                    .WriteElementString("ChildName", Child.Name)
                    .WriteElementString("IsPredefinedForm", Math.Abs(CType(Child.IsPredefinedForm, Integer)).ToString)
                    .WriteElementString("Form", CType(Child.Form, Integer).ToString)

                    .WriteElementString("FillColor", CType(Child.FillColor, Integer).ToString)
                    .WriteElementString("FillColorOpaqueness", Child.FillColorOpaqueness.ToString)
                    .WriteElementString("FillStyle", CType(Child.FillStyle, Integer).ToString)
                    .WriteElementString("ApplyFillStyle", (-CType(Child.ApplyFillStyle, Integer)).ToString)

                    .WriteElementString("ApplyGradient", Math.Abs(CType(Child.ApplyGradient, Integer)).ToString)
                    .WriteElementString("FormGradientAngle", Child.FormGradientAngle.ToString(XMLCulture))
                    .WriteElementString("GradientColor", CType(Child.GradientColor, Integer).ToString)
                    .WriteElementString("GradientColorOpaqueness", Child.GradientColorOpaqueness.ToString(XMLCulture))

                    .WriteElementString("OutlineColor", CType(Child.OutlineColor, Integer).ToString)
                    .WriteElementString("LineColorOpaqueness", Child.LineColorOpaqueness.ToString)
                    .WriteElementString("OutlineLineWidth", Child.OutlineLineWidth.ToString)
                    .WriteElementString("LineStyle", CType(Child.LineStyle, Integer).ToString)

                    ' FromXML treats the Font element as a plain container. FontName, FontSize and
                    ' FontStyle inside it are still matched by their own tag names.
                    .WriteStartElement("Font")
                    .WriteElementString("FontName", Child.CharacterFontname)
                    .WriteElementString("FontSize", Child.CharacterFontSize.ToString(XMLCulture))
                    .WriteElementString("FontStyle", CType(Child.CharacterFontStyle, Integer).ToString(XMLCulture))

                    .WriteEndElement()
                    .WriteElementString("CharacterCode", Child.CharacterCode.ToString)
                    .WriteElementString("FormShiftX", Child.FormShiftX.ToString(XMLCulture))
                    .WriteElementString("FormShiftY", Child.FormShiftY.ToString(XMLCulture))
                    .WriteElementString("FormRotation", Child.FormRotation.ToString(XMLCulture))
                    .WriteElementString("FormScale", Child.FormScale.ToString(XMLCulture))
                    .WriteElementString("FormHeightFactor", Child.FormHeightFactor.ToString(XMLCulture))
                    .WriteElementString("FormFill", Math.Abs(CType(Child.FormFill, Integer)).ToString(XMLCulture))
                    .WriteElementString("FormOutline", Math.Abs(CType(Child.FormOutline, Integer)).ToString(XMLCulture))
                    .WriteElementString("FormFlipX", Math.Abs(CType(Child.FormFlipX, Integer)).ToString(XMLCulture))
                    .WriteElementString("FormFlipY", Math.Abs(CType(Child.FormFlipY, Integer)).ToString(XMLCulture))
                    .WriteElementString("VisibleFrom", Child.VisibleFromSize.ToString(XMLCulture))
                    .WriteElementString("VisibleUpTo", Child.VisibleUpToSize.ToString(XMLCulture))

                    .WriteEndElement()
                Next
                .WriteEndElement()

                .WriteEndElement()

                .WriteEndDocument()
                .Flush()
                .Close()

            End With

            Ret = Builder.ToString
        Catch
            Ret = ""
        End Try
        Return Ret
    End Function

    ''' <summary>
    ''' Parses XML from either writer into a new definition, or returns Nothing if anything throws:
    ''' malformed XML, text that is not a number where one is expected, or a child value met before
    ''' any Child element, which leaves CurChild as Nothing.
    ''' </summary>
    Public Shared Function FromXML(ByVal XMLCode As String) As BitmapDefinition
        Dim RetDef As New BitmapDefinition
        ' Drops the constructor's child 0, so the IDs that AddNewForm hands out start at 0 and
        ' match the order of the Child elements.
        RetDef.Children.Clear()
        ' Theme colours collect here and replace RetDef.ColorTheme only when ColorTheme ends.
        ' Colours the document does not list keep their Preset values.
        Dim CurColorTheme As Drawing.ColorTheme = Drawing.ColorTheme.Preset()
        Dim CurChild As BitmapChildDefinition = Nothing

        Dim CurrentNode As String = ""
        Dim CurrentNodeText As String = ""
        Dim CurFloat As Single = 0
        Dim CurFontStyleNum As FontStyle = FontStyle.Regular

        Try
            Dim cr As New XmlReaderSettings
            ' With Ignore, a DOCTYPE such as the one the SVG writer emits is skipped; the default
            ' setting, Prohibit, would throw and make the method return Nothing.
            cr.DtdProcessing = DtdProcessing.Ignore

            Dim CodeReader As New StringReader(XMLCode)


            Dim XMLReader As XmlReader = XmlReader.Create(CodeReader, cr)

            ' Streaming dispatch: an element start records its name, and the next Text node is
            ' routed by that name. The same tag therefore sets the same property at any depth, and
            ' indentation reaches the reader as Whitespace nodes, which are never routed.
            While XMLReader.Read
                Select Case XMLReader.NodeType
                    Case XmlNodeType.Element
                        CurrentNode = XMLReader.Name
                        Select Case CurrentNode
                            Case "Child"
                                ' Each Child element starts a new form child, and every later
                                ' child value goes to it until the next Child element.
                                Dim ChildID As Integer = RetDef.AddNewForm
                                CurChild = RetDef.Children(ChildID)
                            Case "Font"

                            Case Else

                        End Select

                    Case XmlNodeType.Text
                        Select Case CurrentNode
                            Case "Name"
                                RetDef.Name = XMLReader.ReadContentAsString
                            Case "Width"
                                RetDef.Width = XMLReader.ReadContentAsInt
                            Case "Height"
                                RetDef.Height = XMLReader.ReadContentAsInt
                            Case "Transparent"
                                RetDef.BackgroundTransparent = XMLReader.ReadContentAsBoolean
                            Case "BackcolorIndex"
                                ' The integer read here is converted implicitly to the
                                ' ColorMeaning enum; values outside the enum's members are stored
                                ' unchanged.
                                RetDef.BackgroundColor = XMLReader.ReadContentAsInt
                            Case "BackcolorOpaqueness"
                                RetDef.BackgroundColorOpaqueness = XMLReader.ReadContentAsInt
                            Case "ApplyBackgroundGradient"
                                RetDef.ApplyBackgroundGradient = XMLReader.ReadContentAsBoolean
                            Case "BackgroundGradientOpaqueness"
                                RetDef.BackgroundGradientColor = XMLReader.ReadContentAsInt
                            Case "BackgroundGradientColor"
                                RetDef.BackgroundGradientOpaqueness = XMLReader.ReadContentAsInt
                            Case "BackgroundGradientAngle"
                                RetDef.BackgroundGradientAngle = XMLReader.ReadContentAsFloat

                            ' Each theme colour accepts both its long name and the short tag that
                            ' WriteXMLShort produces.
                            Case "Text_dark_1", "Td1"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Text_dark_1) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Text_bright_1", "Tb1"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Text_bright_1) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Text_dark_2", "Td2"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Text_dark_2) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Text_bright_2", "Tb2"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Text_bright_2) = Color.FromArgb(XMLReader.ReadContentAsInt)

                            Case "Accent_1", "Ac1"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_1) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Accent_2", "Ac2"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_2) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Accent_3", "Ac3"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_3) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Accent_4", "Ac4"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_4) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Accent_5", "Ac5"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_5) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Accent_6", "Ac6"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Accent_6) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Hyperlink", "Hyp"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Hyperlink) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "Visited_Hyperlink", "VHp"
                                CurColorTheme.ThemeColors(Drawing.ColorMeaning.Visited_Hyperlink) = Color.FromArgb(XMLReader.ReadContentAsInt)
                            Case "ColorThemeImportant"
                                RetDef.ColorThemeImportant = XMLReader.ReadContentAsBoolean
                            Case "ColorTransformation"
                                RetDef.ColorTransformation = XMLReader.ReadContentAsInt

                            ' Read and discarded: child IDs come from AddNewForm, so a document
                            ' with Index 5 and 7 yields keys 0 and 1.
                            Case "Index"

                            Case "ChildName"
                                CurChild.Name = XMLReader.ReadContentAsString
                            Case "IsPredefinedForm", "IsPr"
                                CurChild.IsPredefinedForm = XMLReader.ReadContentAsBoolean
                            Case "Form"
                                CurChild.Form = XMLReader.ReadContentAsInt
                            Case "FillColor"
                                CurChild.FillColor = XMLReader.ReadContentAsInt
                            Case "FillColorOpaqueness"
                                CurChild.FillColorOpaqueness = XMLReader.ReadContentAsInt
                            Case "FillStyle"
                                CurChild.FillStyle = XMLReader.ReadContentAsInt
                            Case "ApplyFillStyle"
                                CurChild.ApplyFillStyle = XMLReader.ReadContentAsBoolean

                            Case "ApplyGradient"
                                CurChild.ApplyGradient = XMLReader.ReadContentAsBoolean
                            Case "FormGradientAngle"
                                CurChild.FormGradientAngle = XMLReader.ReadContentAsFloat
                            Case "GradientColor"
                                CurChild.GradientColor = XMLReader.ReadContentAsInt
                            Case "GradientColorOpaqueness"
                                CurChild.GradientColorOpaqueness = XMLReader.ReadContentAsInt

                            Case "OutlineColor"
                                CurChild.OutlineColor = XMLReader.ReadContentAsInt
                            Case "LineColorOpaqueness"
                                CurChild.LineColorOpaqueness = XMLReader.ReadContentAsInt
                            Case "OutlineLineWidth"
                                CurChild.OutlineLineWidth = XMLReader.ReadContentAsInt
                            Case "LineStyle"
                                CurChild.LineStyle = XMLReader.ReadContentAsInt

                            Case "FontName"
                                CurChild.CharacterFontname = XMLReader.ReadContentAsString
                            Case "FontSize"
                                CurChild.CharacterFontSize = XMLReader.ReadContentAsFloat
                            Case "FontStyle"
                                CurChild.CharacterFontStyle = XMLReader.ReadContentAsInt


                            Case "CharacterCode"
                                CurChild.CharacterCode = XMLReader.ReadContentAsInt
                            Case "FormShiftX"
                                CurChild.FormShiftX = XMLReader.ReadContentAsFloat
                            Case "FormShiftY"
                                CurChild.FormShiftY = XMLReader.ReadContentAsFloat
                            Case "FormRotation"
                                CurChild.FormRotation = XMLReader.ReadContentAsFloat
                            Case "FormScale"
                                CurChild.FormScale = XMLReader.ReadContentAsFloat
                            Case "FormHeightFactor"
                                CurChild.FormHeightFactor = XMLReader.ReadContentAsFloat
                            Case "FormFill"
                                CurChild.FormFill = XMLReader.ReadContentAsBoolean
                            Case "FormOutline"
                                CurChild.FormOutline = XMLReader.ReadContentAsBoolean
                            Case "FormFlipX"
                                CurChild.FormFlipX = XMLReader.ReadContentAsBoolean
                            Case "FormFlipY"
                                CurChild.FormFlipY = XMLReader.ReadContentAsBoolean
                            Case "VisibleFrom"
                                CurChild.VisibleFromSize = XMLReader.ReadContentAsInt
                            Case "VisibleUpTo"
                                CurChild.VisibleUpToSize = XMLReader.ReadContentAsInt

                        End Select

                    Case XmlNodeType.EndElement
                        Dim CurrentEndNode As String = XMLReader.Name
                        Select Case CurrentEndNode

                            Case "ColorTheme"
                                RetDef.ColorTheme = CurColorTheme

                        End Select
                End Select

            End While
            ' XML without a Child element, such as <CCIcon/>, still gets the child 0 every new
            ' definition starts with.
            If RetDef.Children.Count = 0 Then RetDef.Children.Add(0, New BitmapChildDefinition)

        Catch
            ' Any exception, including a NullReferenceException from a child value outside a Child
            ' element, turns the whole result into Nothing. The string overloads below check for
            ' this and fall back.
            RetDef = Nothing
        End Try

        Return RetDef
    End Function

    ''' <summary>
    ''' Field initialisers run before the constructor body, so this Nothing is overwritten in New
    ''' before any writer can use the culture.
    ''' </summary>
    Private XMLCulture As Globalization.CultureInfo = Nothing
#End Region

#Region "Methoden Bitmap und Icon erstellen (Shared)"
    ''' <summary>
    ''' With a single Integer argument, overload resolution picks this method rather than the
    ''' optional-parameter one, so the number is taken as both width and height, not as a child
    ''' index.
    ''' </summary>
    Public Function ToIcon(Size As Integer) As Icon
        Return DefinitionToICO(Me, -1, Size, Size, Nothing)
    End Function

    Public Function ToBMP(Width As Integer, Height As Integer) As Bitmap
        Return DefinitionToBMP(Me, -1, Width, Height, Nothing)
    End Function

    ''' <summary>
    ''' Integer optionals declared as Nothing default to 0. The values are passed unchanged to
    ''' Elements.GenerateBitmap, which interprets them.
    ''' </summary>
    Public Function ToIcon(Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Drawing.ColorTheme = Nothing) As Icon
        Return DefinitionToICO(Me, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme)
    End Function

    Public Function ToBMP(Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Drawing.ColorTheme = Nothing) As Bitmap
        Return DefinitionToBMP(Me, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme)
    End Function

    ''' <summary>
    ''' All bitmap paths end in Elements.GenerateBitmap. This overload only forwards its arguments.
    ''' </summary>
    Public Shared Function DefinitionToBMP(Definition As BitmapDefinition, Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Elribex.Foundation.Basics.Drawing.ColorTheme = Nothing) As Bitmap
        Return Elements.GenerateBitmap(Definition, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme)
    End Function

    ''' <summary>
    ''' If the XML cannot be parsed, a modal message box is shown and a new default definition is
    ''' rendered with -1 in place of the requested child, keeping the requested size and colour
    ''' theme.
    ''' </summary>
    Public Shared Function DefinitionToBMP(Definition As String, Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Elribex.Foundation.Basics.Drawing.ColorTheme = Nothing) As Bitmap
        Dim BmpDef As BitmapDefinition = BitmapDefinition.FromXML(Definition)
        If BmpDef IsNot Nothing Then
            Return Elements.GenerateBitmap(BmpDef, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme)
        Else
            MsgBox("Der XML Code konnte nicht interpretiert werden. Es wird ein leeres Bild zurückgeliefert.", vbExclamation)
            BmpDef = New BitmapDefinition
            Return Elements.GenerateBitmap(BmpDef, -1, SpecialWidth, SpecialHeight, SpecialColorTheme)
        End If

    End Function

    ''' <summary>
    ''' Renders through the Size overload of DefinitionToBMP, then converts the result; BitmapToIcon
    ''' disposes the intermediate bitmap.
    ''' </summary>
    Public Shared Function DefinitionToICO(Definition As BitmapDefinition, Size As Size, Optional ColorScheme As Drawing.ColorTheme = Nothing) As Icon
        Return BitmapToIcon(DefinitionToBMP(Definition, Size, ColorScheme))
    End Function

    Public Shared Function DefinitionToBMP(Definition As BitmapDefinition, Size As Size, Optional ColorScheme As Drawing.ColorTheme = Nothing) As Bitmap
        Return Elements.GenerateBitmap(Definition, -1, Size.Width, Size.Height, ColorScheme)
    End Function

    ''' <summary>
    ''' On a parse failure the message box is shown and a default definition is rendered with no
    ''' special colour scheme; the requested one is dropped.
    ''' </summary>
    Public Shared Function DefinitionToICO(Definition As String, Size As Size, Optional ColorScheme As Drawing.ColorTheme = Nothing) As Icon
        Dim BmpDef As BitmapDefinition = BitmapDefinition.FromXML(Definition)
        If BmpDef IsNot Nothing Then
            Return DefinitionToICO(BmpDef, Size, ColorScheme)
        Else
            MsgBox("Der XML Code konnte nicht interpretiert werden. Es wird ein leeres Bild zurückgeliefert.", vbExclamation)
            BmpDef = New BitmapDefinition
            Return DefinitionToICO(BmpDef, Size, Nothing)
        End If

    End Function

    Public Shared Function DefinitionToBMP(Definition As String, Size As Size, Optional ColorScheme As Drawing.ColorTheme = Nothing) As Bitmap
        Dim BmpDef As BitmapDefinition = BitmapDefinition.FromXML(Definition)
        If BmpDef IsNot Nothing Then
            Return DefinitionToBMP(BmpDef, Size, ColorScheme)
        Else
            MsgBox("Der XML Code konnte nicht interpretiert werden. Es wird ein leeres Bild zurückgeliefert.", vbExclamation)
            BmpDef = New BitmapDefinition
            Return DefinitionToBMP(BmpDef, Size, Nothing)
        End If

    End Function


    ''' <summary>
    ''' Parses, renders to an intermediate bitmap and converts it. Both branches set Map, and
    ''' BitmapToIcon disposes it.
    ''' </summary>
    Public Shared Function DefinitionToICO(Definition As String, Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Drawing.ColorTheme = Nothing) As Icon
        Dim BmpDef As BitmapDefinition = BitmapDefinition.FromXML(Definition)
        Dim Map As Bitmap
        If BmpDef IsNot Nothing Then
            Map = DefinitionToBMP(BmpDef, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme)
        Else
            MsgBox("Der XML Code konnte nicht interpretiert werden. Es wird ein leeres Bild zurückgeliefert.", vbExclamation)
            BmpDef = New BitmapDefinition
            Map = DefinitionToBMP(BmpDef, -1, SpecialWidth, SpecialHeight, SpecialColorTheme)
        End If
        Return BitmapToIcon(Map)
    End Function

    Public Shared Function DefinitionToICO(Definition As BitmapDefinition, Optional ShowOnlyChild As Integer = -1, Optional SpecialWidth As Integer = Nothing, Optional SpecialHeight As Integer = Nothing, Optional SpecialColorTheme As Drawing.ColorTheme = Nothing) As Icon
        Return BitmapToIcon(DefinitionToBMP(Definition, ShowOnlyChild, SpecialWidth, SpecialHeight, SpecialColorTheme))
    End Function

    ''' <summary>
    ''' Consumes its argument: the bitmap is disposed in Finally, even when GetHicon or Clone
    ''' throws. Every caller therefore passes a bitmap it has just rendered and no longer needs.
    ''' </summary>
    Private Shared Function BitmapToIcon(Map As Bitmap) As Icon
        Dim HIcon As IntPtr = Map.GetHicon
        Try
            ' The Icon from FromHandle is disposed by Using once the method returns; the clone is
            ' what the caller receives.
            Using HandleIcon As Icon = Icon.FromHandle(HIcon)
                Return CType(HandleIcon.Clone, Icon)
            End Using
        Finally
            Map.Dispose()
        End Try
    End Function
#End Region

End Class
End Namespace

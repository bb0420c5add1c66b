' Wraps a C1 Word document on A4 paper and supplies the page layout, fonts, header table,
' paragraph templates and column tables used to build a picture document. The constructor creates
' the document with default metadata. ApplySettings must run before any content is built, because
' it sets the margins, BodyWidth, the fonts and the RTF fonts that the paragraph and table
' factories read. Until then BodyWidth is 0 and the RTF fonts are Nothing. Filename must be set
' before Save, which first kills any tracked Word process and then writes the file that ShowInWORD
' opens.
Imports System.Drawing.Text
Imports C1.C1Word
Imports C1.C1Word.Objects

Public Class WordBase

#Region "Variable"
    ''' <summary>
    ''' Declared WithEvents so the RtfPageAdded handler below is wired to it. It is created in the
    ''' constructor, and ApplySettings may replace its content from a template.
    ''' </summary>
    Public WithEvents DOCX As C1.C1Word.C1WordDocument = Nothing
    ''' <summary>
    ''' Defaults to the desktop, but Save and ShowInWORD use only _Filename and never combine it
    ''' with this folder.
    ''' </summary>
    Private _Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    Private _FileTitle As String = ""
    Private _Filename As String = ""
    Private _Template As String = ""
    ''' <summary>
    ''' A process opened on the output file; Save kills it when set, so the file is not locked while
    ''' it is overwritten.
    ''' </summary>
    Private _WORDApp As Process
    ''' <summary>
    ''' A one-row, three-column table that ApplySettings builds and places in the page header.
    ''' </summary>
    Private _HeaderTable13 As RtfTable
    Private _FooterTable13 As RtfTable
    Private _pHeader() As RtfParagraph
    Private _pFooter() As RtfParagraph
    Private _Header1Font As Font
    Private _Header2Font As Font
    Private _Header3Font As Font
    Private _HeaderFooterFont As Font
    Private _BodyFont As Font
    Private _SmallFont As Font
    Private _StandardFont As Font
    Private _CommentFont As Font
    Private _rtfHeader1Font As RtfFont
    Private _rtfHeader2Font As RtfFont
    Private _rtfHeader3Font As RtfFont
    Private _rtfHeaderFooterFont As RtfFont
    Private _rtfBodyFont As RtfFont
    Private _rtfSmallFont As RtfFont
    Private _rtfStandardFont As RtfFont
    Private _rtfCommentFont As RtfFont
    Private _ElribexLogo As System.Drawing.Image = Nothing
    ''' <summary>
    ''' Points per centimetre: 72 points per inch divided by 2.54 cm per inch gives about 28.35. All
    ''' layout sizes in centimetres are multiplied by this value.
    ''' </summary>
    Private _CMToWordUnits As Single = 28.35
    ''' <summary>
    ''' Stays 0 until ApplySettings runs, so the column-table helpers create zero-width cells if
    ''' they are called first.
    ''' </summary>
    Private _BodyWidth As Single = 0
#End Region 'Variable

    Public Property Folder() As String
        Set(ByVal value As String)
            _Folder = value
        End Set

        Get
            Return _Folder
        End Get
    End Property

    Public Property FileTitle() As String
        Set(ByVal value As String)
            _FileTitle = value
        End Set

        Get
            Return _FileTitle
        End Get
    End Property

    Public Property Filename() As String
        Set(ByVal value As String)
            _Filename = value
        End Set

        Get
            Return _Filename
        End Get
    End Property

    Public Property Template() As String
        Set(ByVal value As String)
            _Template = value
        End Set

        Get
            Return _Template
        End Get
    End Property

    Public Property WORDApp() As Process
        Set(ByVal value As Process)
            _WORDApp = value
        End Set

        Get
            Return _WORDApp
        End Get
    End Property

    Public Property HeaderTable13() As RtfTable
        Set(ByVal value As RtfTable)
            _HeaderTable13 = value
        End Set

        Get
            Return _HeaderTable13
        End Get
    End Property

    Public Property FooterTable13() As RtfTable
        Set(ByVal value As RtfTable)
            _FooterTable13 = value
        End Set

        Get
            Return _FooterTable13
        End Get
    End Property

    Public Property pHeader() As RtfParagraph()
        Set(ByVal value() As RtfParagraph)
            _pHeader = value
        End Set

        Get
            Return _pHeader
        End Get
    End Property

    Public Property pFooter() As RtfParagraph()
        Set(ByVal value() As RtfParagraph)
            _pFooter = value
        End Set

        Get
            Return _pFooter
        End Get
    End Property

    Public Property Header1Font() As Font
        Set(ByVal value As Font)
            _Header1Font = value
        End Set

        Get
            Return _Header1Font
        End Get
    End Property

    Public Property Header2Font() As Font
        Set(ByVal value As Font)
            _Header2Font = value
        End Set

        Get
            Return _Header2Font
        End Get
    End Property

    Public Property Header3Font() As Font
        Set(ByVal value As Font)
            _Header3Font = value
        End Set

        Get
            Return _Header3Font
        End Get
    End Property

    Public Property HeaderFooterFont() As Font
        Set(ByVal value As Font)
            _HeaderFooterFont = value
        End Set

        Get
            Return _HeaderFooterFont
        End Get
    End Property

    Public Property BodyFont() As Font
        Set(ByVal value As Font)
            _BodyFont = value
        End Set

        Get
            Return _BodyFont
        End Get
    End Property

    Public Property SmallFont() As Font
        Set(ByVal value As Font)
            _SmallFont = value
        End Set

        Get
            Return _SmallFont
        End Get
    End Property

    Public Property StandardFont() As Font
        Set(ByVal value As Font)
            _StandardFont = value
        End Set

        Get
            Return _StandardFont
        End Get
    End Property

    Public Property CommentFont() As Font
        Set(ByVal value As Font)
            _CommentFont = value
        End Set

        Get
            Return _CommentFont
        End Get
    End Property

    Public Property rtfHeader1Font() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfHeader1Font = value
        End Set

        Get
            Return _rtfHeader1Font
        End Get
    End Property

    Public Property rtfHeader2Font() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfHeader2Font = value
        End Set

        Get
            Return _rtfHeader2Font
        End Get
    End Property

    Public Property rtfHeader3Font() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfHeader3Font = value
        End Set

        Get
            Return _rtfHeader3Font
        End Get
    End Property

    Public Property rtfHeaderFooterFont() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfHeaderFooterFont = value
        End Set

        Get
            Return _rtfHeaderFooterFont
        End Get
    End Property

    Public Property rtfBodyFont() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfBodyFont = value
        End Set

        Get
            Return _rtfBodyFont
        End Get
    End Property

    Public Property rtfSmallFont() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfSmallFont = value
        End Set

        Get
            Return _rtfSmallFont
        End Get
    End Property

    Public Property rtfStandardFont() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfStandardFont = value
        End Set

        Get
            Return _rtfStandardFont
        End Get
    End Property

    Public Property rtfCommentFont() As RtfFont
        Set(ByVal value As RtfFont)
            _rtfCommentFont = value
        End Set

        Get
            Return _rtfCommentFont
        End Get
    End Property

    Public ReadOnly Property ElribexLogo() As Image
        Get
            Return _ElribexLogo
        End Get
    End Property

    ''' <summary>
    ''' Changing this after ApplySettings does not recompute margins, BodyWidth or table widths;
    ''' they keep the values computed with the old factor.
    ''' </summary>
    Public Property CMToWordUnits() As Single
        Set(ByVal value As Single)
            _CMToWordUnits = value
        End Set

        Get
            Return _CMToWordUnits
        End Get
    End Property

    Public Property BodyWidth() As Single
        Set(ByVal value As Single)
            _BodyWidth = value
        End Set

        Get
            Return _BodyWidth
        End Get
    End Property
    ''' <summary>
    ''' Creates an empty A4 document with default metadata; ApplySettings later overwrites the
    ''' Creator and Info values.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        DOCX = New C1.C1Word.C1WordDocument(System.Drawing.Printing.PaperKind.A4)

        With DOCX
            ' Product name plus upper-cased version string; ApplySettings replaces it with a fixed
            ' creator name.
            .Creator = Application.ProductName & " " & Application.ProductVersion.ToUpper

            With .Info
                .Author = Environment.UserName
                .Company = "privat"
                .CreationTime = Now()
                .Keywords = {}
                .Title = ""
                .Subject = ""
            End With

        End With

    End Sub

    ''' <summary>
    ''' The parameter shadows the Template property, so the property value is never consulted here.
    ''' A path that does not exist is skipped silently and the layout is applied to the current
    ''' document.
    ''' </summary>
    Public Sub ApplySettings(ByVal Template As String)
        If System.IO.File.Exists(Template) Then
            DOCX.Load(Template)
        End If

        ' 2.5 cm gives 2.5 × 28.35 = 70.875 units.
        DOCX.LeftMargin = CMToWordUnits * 2.5
        ' The right margin is whatever remains after a 16 cm body. With an A4 width of about 595.3
        ' units: 595.3 − 453.6 − 70.875 ≈ 70.8.
        DOCX.RightMargin = DOCX.PageSize.Width - 16 * CMToWordUnits - DOCX.LeftMargin
        ' Algebraically width − left − (width − 16 cm − left) = 16 cm, so BodyWidth is 16 × 28.35
        ' = 453.6 whatever page size a loaded template has.
        BodyWidth = DOCX.PageSize.Width - DOCX.LeftMargin - DOCX.RightMargin
        Header1Font = New System.Drawing.Font("Times Roman", 16, FontStyle.Bold)
        Header2Font = New System.Drawing.Font("Times Roman", 14, FontStyle.Regular)
        Header3Font = New System.Drawing.Font("Times Roman", 12, FontStyle.Regular)
        StandardFont = New System.Drawing.Font("Tahoma", 10)
        ' BodyFont and SmallFont take their family from StandardFont, so StandardFont must be
        ' assigned first.
        BodyFont = New System.Drawing.Font(StandardFont.FontFamily, 9)
        SmallFont = New System.Drawing.Font(StandardFont.FontFamily, 6)
        HeaderFooterFont = New System.Drawing.Font("Arial", 8)
        CommentFont = New System.Drawing.Font("Tahoma", 8, FontStyle.Italic)

        ' The paragraph factories read these RTF fonts, so a factory called before ApplySettings
        ' returns a paragraph whose font is Nothing.
        rtfHeader1Font = New RtfFont(Header1Font)
        rtfHeader2Font = New RtfFont(Header2Font)
        rtfHeader3Font = New RtfFont(Header3Font)
        rtfHeaderFooterFont = New RtfFont(HeaderFooterFont)

        rtfStandardFont = New RtfFont(StandardFont)
        rtfBodyFont = New RtfFont(BodyFont)
        rtfSmallFont = New RtfFont(SmallFont)
        rtfCommentFont = New RtfFont(CommentFont)

        ' The outer cells are 3 cm each (85.05), and the middle cell is 453.6 − 170.1 = 283.5, so
        ' the row spans exactly BodyWidth. IsCellsFitPage is False so these explicit widths are
        ' kept.
        HeaderTable13 = New RtfTable(1, 3)
        With HeaderTable13
            .Alignment = ContentAlignment.MiddleCenter
            .BottomBorderStyle = RtfBorderStyle.Single
            .Item(0, 0).Alignment = ContentAlignment.MiddleLeft
            .Item(0, 1).Alignment = ContentAlignment.MiddleCenter
            .Item(0, 2).Alignment = ContentAlignment.MiddleRight
            ' Zero right padding keeps the right-aligned cell flush with the body's right edge.
            .Item(0, 2).RightPadding = 0
            .LeftSpace = 0
            .BottomSpace = 2
            .IsCellsFitPage = False
            .Item(0, 0).Width = 3 * CMToWordUnits
            .Item(0, 2).Width = 3 * CMToWordUnits
            .Item(0, 1).Width = BodyWidth - 6 * CMToWordUnits
        End With

        ' Same styling as the header table, but with no explicit widths; IsCellsFitPage True sizes
        ' the cells to the page instead.
        FooterTable13 = New RtfTable(1, 3)
        With FooterTable13
            .Alignment = ContentAlignment.MiddleCenter
            .BottomBorderStyle = RtfBorderStyle.Single
            .Item(0, 0).Alignment = ContentAlignment.MiddleLeft
            .Item(0, 1).Alignment = ContentAlignment.MiddleCenter
            .Item(0, 2).Alignment = ContentAlignment.MiddleRight
            .Item(0, 2).RightPadding = 0
            .LeftSpace = 0
            .BottomSpace = 2
            .IsCellsFitPage = True
        End With

        ' Each call to ApplySettings adds another header table to the main section, so calling it
        ' twice gives two headers.
        DOCX.MainSection.Header.Add(HeaderTable13)

        With DOCX
            ' Replaces the metadata written by the constructor with fixed document values.
            .Creator = "ZenviTia"

            With .Info
                .Author = Environment.UserName
                .Company = ""
                .CreationTime = Now()
                .Keywords = {"Bilder", "Dokumentation", "Marker", "ZenviTia"}
                .Title = "Bildersammlung"
                .Subject = "Bilder-Dokumentation"
            End With

        End With
    End Sub

    ''' <summary>
    ''' Writes the document to _Filename. A failure, including an empty or locked path, shows a
    ''' German message box and is not rethrown, so callers cannot tell whether the save succeeded.
    ''' </summary>
    Sub Save()

        ' Killing the tracked process first releases its lock on the file that is about to be
        ' overwritten.
        If WORDApp IsNot Nothing Then
            WORDApp.Kill()
            WORDApp = Nothing
        End If

        Try
            DOCX.Save(_Filename)
        Catch ex As Exception
            MsgBox("Die RTF-Datei konnte nicht erstellt werden!" & vbCrLf & vbCrLf &
                   "Stellen Sie bitte sicher, dass Sie die vorherige Version nicht mehr in einem externen Programm geöffnet haben.", MsgBoxStyle.Exclamation)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the file at _Filename through the external helper; Save must have written it first or
    ''' there is nothing to open.
    ''' </summary>
    Sub ShowInWORD()
        If WORDApp Is Nothing Then
            WORDApp = Elribex.Foundation.Controls.COne.ControlTools.OpenDocument(_Filename) 'Start MS Word (hopefully)
            WORDApp = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Each factory returns a new, empty paragraph with preset colour, alignment and font. The
    ''' caller adds the text and places the paragraph in the document. The three header styles share
    ''' the colour RGB(46, 64, 104) and differ in alignment and font.
    ''' </summary>
    Public Function GetHeader1Paragraph() As RtfParagraph

        Dim retVal As New RtfParagraph With {.ForeColor = System.Drawing.Color.FromArgb(46, 64, 104),
                  .Alignment = RtfHorizontalAlignment.Center, .Font = rtfHeader1Font}

        Return retVal
    End Function

    Public Function GetHeader2Paragraph() As RtfParagraph

        Dim retVal As New RtfParagraph With {.ForeColor = System.Drawing.Color.FromArgb(46, 64, 104),
                  .Alignment = RtfHorizontalAlignment.Left, .Font = rtfHeader2Font}

        Return retVal
    End Function

    Public Function GetHeader3Paragraph() As RtfParagraph

        Dim retVal As New RtfParagraph With {.ForeColor = System.Drawing.Color.FromArgb(46, 64, 104),
                  .Alignment = RtfHorizontalAlignment.Left, .Font = rtfHeader3Font}

        Return retVal
    End Function

    ''' <summary>
    ''' Body text is black and justified in the 9 pt body font.
    ''' </summary>
    Public Function GetBodyParagraph() As RtfParagraph

        Dim retVal As New RtfParagraph With {.ForeColor = System.Drawing.Color.Black,
                  .Alignment = RtfHorizontalAlignment.Justified, .Font = rtfBodyFont}

        Return retVal
    End Function

    ''' <summary>
    ''' Captions under elements are centred in the italic comment font.
    ''' </summary>
    Public Function GetSubElementParagraph() As RtfParagraph

        Dim retVal As New RtfParagraph With {.ForeColor = System.Drawing.Color.Black,
                  .Alignment = RtfHorizontalAlignment.Center, .Font = rtfCommentFont}

        Return retVal
    End Function


    ''' <summary>
    ''' Handler is attached but does nothing when a page is added.
    ''' </summary>
    Private Sub DOCX_RtfPageAdded(ByVal sender As Object, ByVal e As C1.C1Word.RtfPageAddedArgs) Handles DOCX.RtfPageAdded

    End Sub

    ''' <summary>
    ''' With BodyWidth 453.6 each column is 226.8 wide. A Nothing argument leaves its cell empty,
    ''' and cells are top-left aligned so contents of different heights line up at the top.
    ''' </summary>
    Public Function Get1Row2ColTable(Optional ByVal ContentCol0 As RtfObject = Nothing,
                                     Optional ByVal ContentCol1 As RtfObject = Nothing) As RtfTable

        Dim retVal As New RtfTable(1, 2)
        retVal.IsCellsFitPage = False

        retVal(0, 0).Width = BodyWidth / 2
        retVal(0, 1).Width = BodyWidth / 2

        retVal(0, 0).Alignment = ContentAlignment.TopLeft
        retVal(0, 1).Alignment = ContentAlignment.TopLeft

        If ContentCol0 IsNot Nothing Then retVal(0, 0).Content.Add(ContentCol0)
        If ContentCol1 IsNot Nothing Then retVal(0, 1).Content.Add(ContentCol1)

        Return retVal

    End Function

    ''' <summary>
    ''' Three equal columns of 453.6 / 3 = 151.2 each. Null arguments leave their cells empty, as in
    ''' the two-column variant.
    ''' </summary>
    Public Function Get1Row3ColTable(Optional ByVal ContentCol0 As RtfObject = Nothing,
                                     Optional ByVal ContentCol1 As RtfObject = Nothing,
                                     Optional ByVal ContentCol2 As RtfObject = Nothing) As RtfTable

        Dim retVal As New RtfTable(1, 3)
        retVal.IsCellsFitPage = False

        retVal(0, 0).Width = BodyWidth / 3
        retVal(0, 1).Width = BodyWidth / 3
        retVal(0, 2).Width = BodyWidth / 3

        retVal(0, 0).Alignment = ContentAlignment.TopLeft
        retVal(0, 1).Alignment = ContentAlignment.TopLeft
        retVal(0, 2).Alignment = ContentAlignment.TopLeft

        If ContentCol0 IsNot Nothing Then retVal(0, 0).Content.Add(ContentCol0)
        If ContentCol1 IsNot Nothing Then retVal(0, 1).Content.Add(ContentCol1)
        If ContentCol2 IsNot Nothing Then retVal(0, 2).Content.Add(ContentCol2)

        Return retVal

    End Function

End Class

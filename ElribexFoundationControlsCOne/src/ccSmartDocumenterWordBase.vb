' Builds Word documents through the C1Word library: the constructor prepares the output folder, a
' logo image and default metadata. SetForRibbonFormOutput then optionally loads a template, fixes
' the page margins and body width, creates the fonts and puts a three-cell header table on the
' main section. The paragraph and table factory methods read those fonts and BodyWidth, so
' SetForRibbonFormOutput must run before them. Save writes DOCX to Filename, and ShowInWORD opens
' that file.
Imports C1.Win.C1InputPanel
Imports C1.C1Preference
Imports System.IO
Imports System.Drawing.Text
Imports C1.Win.C1Themes
Imports C1.Win.C1SuperTooltip
Imports System.Runtime.InteropServices
Imports C1.C1Word
Imports C1.C1Word.Objects
Imports System.Drawing.Imaging

Public Class ccSmartDocumenterWordBase
#Region "Declarations"
    ''' <summary>
    ''' Central document object. Declared WithEvents so that DOCX_RtfPageAdded receives its
    ''' page-added events.
    ''' </summary>
    Public WithEvents DOCX As C1.C1Word.C1WordDocument = Nothing
    Public Property Folder As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
    Public Property FileTitle As String = "CCWordDoc.docx"
    ''' <summary>
    ''' Property initializers run in declaration order, so this path is built from the default
    ''' Folder and FileTitle. Assigning Folder or FileTitle later does not change Filename.
    ''' </summary>
    Public Property Filename As String = Path.Combine(Me.Folder, "ccSmartDocumenter", Me.FileTitle)
    Public Property Template As String = ""

    ''' <summary>
    ''' Process handle that Save ends before writing, if one is held.
    ''' </summary>
    Public Property WORDApp As Process = Nothing

    Public Property HeaderTable13 As RtfTable = Nothing
    Public Property FooterTable13 As RtfTable = Nothing
    Public Property pHeader As RtfParagraph() = Nothing
    Public Property pFooter As RtfParagraph() = Nothing

    Public Property Header1Font As Font = Nothing
    Public Property Header2Font As Font = Nothing
    Public Property Header3Font As Font = Nothing
    Public Property HeaderFooterFont As Font = Nothing
    Public Property BodyFont As Font = Nothing
    Public Property SmallFont As Font = Nothing
    Public Property StandardFont As Font = Nothing
    Public Property CommentFont As Font = Nothing

    Public Property rtfHeader1Font As RtfFont = Nothing
    Public Property rtfHeader2Font As RtfFont = Nothing
    Public Property rtfHeader3Font As RtfFont = Nothing
    Public Property rtfHeaderFooterFont As RtfFont = Nothing
    Public Property rtfBodyFont As RtfFont = Nothing
    Public Property rtfSmallFont As RtfFont = Nothing
    Public Property rtfStandardFont As RtfFont = Nothing
    Public Property rtfCommentFont As RtfFont = Nothing

    ''' <summary>
    ''' Filled once in the constructor and exposed read-only; SetForRibbonFormOutput puts it in the
    ''' header.
    ''' </summary>
    Private _ElribexLogo As Image = Nothing
    Public ReadOnly Property ElribexLogo As Image
        Get
            Return _ElribexLogo
        End Get
    End Property

    ''' <summary>
    ''' Points per centimetre (72 / 2.54), used to turn centimetre measures into document units.
    ''' </summary>
    Public Property CMToWordUnits As Single = 28.35
    ''' <summary>
    ''' Usable text width in document units. It stays 0 until SetForRibbonFormOutput computes it,
    ''' and the table factories divide it into columns.
    ''' </summary>
    Public Property BodyWidth As Single = 0
#End Region

    Public Sub New()
        ' The Output subfolder is created only together with its parent. If ccSmartDocumenter
        ' already exists, Output is not checked.
        If Not Directory.Exists(Path.Combine(Me.Folder, "ccSmartDocumenter")) Then
            Directory.CreateDirectory(Path.Combine(Me.Folder, "ccSmartDocumenter"))
            Directory.CreateDirectory(Path.Combine(Me.Folder, "ccSmartDocumenter", "Output"))
        End If

        DOCX = New C1.C1Word.C1WordDocument

        ' The 200-pixel logo is made transparent, encoded as PNG into a memory stream and read
        ' back as an Image. The stream stays open, which the reloaded image needs.
        Dim BMP As Bitmap = Bitmaps.ElribexLogo.GetDesignedBMP_ElribexLogo(200)
        BMP.MakeTransparent()
        Dim ms As New MemoryStream
        BMP.Save(ms, ImageFormat.Png)
        _ElribexLogo = Image.FromStream(ms, True)

        With DOCX
            .Creator = Application.ProductName & " " & Application.ProductVersion.ToUpper
            With .Info
                .Author = Environment.UserName
                .Company = "Muster Beratung AG"
                .CreationTime = Now
                ' Empty keyword list, title and subject as defaults; SetForRibbonFormOutput
                ' replaces all metadata later.
                .Keywords = New String() {}
                .Title = ""
                .Subject = ""
            End With
        End With
    End Sub
    Public Sub SetForRibbonFormOutput(ByVal Template As String)
        ' A template is loaded only if the file exists; otherwise the document created in the
        ' constructor is kept. The margins set next apply in either case.
        If System.IO.File.Exists(Template) Then DOCX.Load(Template)
        DOCX.LeftMargin = CMToWordUnits * 2.5
        ' The right margin is chosen so that the body is exactly 16 cm wide. For a 595-point page:
        ' 595 − 453.6 − 70.875 = 70.525, and BodyWidth becomes 453.6.
        DOCX.RightMargin = DOCX.PageSize.Width - 16 * CMToWordUnits - DOCX.LeftMargin
        Me.BodyWidth = DOCX.PageSize.Width - DOCX.LeftMargin - DOCX.RightMargin

        With Me
            ' initialize built-in fonts:
            .Header1Font = New Font("Times Roman", 16, FontStyle.Bold)
            .Header2Font = New Font("Times Roman", 14, FontStyle.Regular)
            .Header3Font = New Font("Times Roman", 12, FontStyle.Regular)
            .StandardFont = New Font("Tahoma", 10)
            .BodyFont = New Font(.StandardFont.FontFamily, 9)
            .SmallFont = New Font(.StandardFont.FontFamily, 6)

            .HeaderFooterFont = New Font("Arial", 8)
            .CommentFont = New Font("Tahoma", 8, FontStyle.Italic)

            ' Each RtfFont wraps the matching Font; the Get…Paragraph methods use these RtfFont
            ' versions.
            .rtfHeader1Font = New RtfFont(.Header1Font)
            .rtfHeader2Font = New RtfFont(.Header2Font)
            .rtfHeader3Font = New RtfFont(.Header3Font)
            .rtfHeaderFooterFont = New RtfFont(.HeaderFooterFont)
            .rtfStandardFont = New RtfFont(.StandardFont)
            .rtfBodyFont = New RtfFont(.BodyFont)
            .rtfSmallFont = New RtfFont(.SmallFont)
            .rtfCommentFont = New RtfFont(.CommentFont)

            ' One row with three cells for the page header. The outer cells are 3 cm (85.05) wide
            ' and the middle cell gets the rest, e.g. 453.6 − 170.1 = 283.5.
            .HeaderTable13 = New RtfTable(1, 3)
            With .HeaderTable13
                .Alignment = ContentAlignment.MiddleCenter
                .BottomBorderStyle = RtfBorderStyle.[Single]
                .Item(0, 0).Alignment = ContentAlignment.MiddleLeft
                .Item(0, 1).Alignment = ContentAlignment.MiddleCenter
                .Item(0, 2).Alignment = ContentAlignment.MiddleRight
                .Item(0, 2).RightPadding = 0
                .LeftSpace = 0
                .BottomSpace = 2
                ' Cell fitting is off so that the explicit widths below are used.
                .IsCellsFitPage = False
                .Item(0, 0).Width = 3 * CMToWordUnits
                .Item(0, 2).Width = 3 * CMToWordUnits
                .Item(0, 1).Width = BodyWidth - 6 * CMToWordUnits
            End With

            ' Footer table with the same layout, but cells fit to the page and no explicit widths
            ' are set.
            .FooterTable13 = New RtfTable(1, 3)
            With .FooterTable13
                .Alignment = ContentAlignment.MiddleCenter
                .BottomBorderStyle = RtfBorderStyle.[Single]
                .Item(0, 0).Alignment = ContentAlignment.MiddleLeft
                .Item(0, 1).Alignment = ContentAlignment.MiddleCenter
                .Item(0, 2).Alignment = ContentAlignment.MiddleRight
                .Item(0, 2).RightPadding = 0
                .LeftSpace = 0
                .BottomSpace = 2
                .IsCellsFitPage = True
            End With

            .pHeader = New RtfParagraph(2) {}
            .pFooter = New RtfParagraph(2) {}
            ' Fills one header and one footer paragraph per column index 0–2 and adds each to the
            ' cell with the same index. Paragraph alignment per index is left, right, center.
            Dim iFor0 As Integer = 0
            Do While iFor0 <= 2
                .pHeader(iFor0) = New RtfParagraph
                With .pHeader(iFor0)
                    .Font = Me.HeaderFooterFont
                End With
                .pFooter(iFor0) = New RtfParagraph
                With .pFooter(iFor0)
                    .Font = Me.HeaderFooterFont
                End With
                Select Case iFor0
                    Case 0
                        .pHeader(iFor0).Alignment = RtfHorizontalAlignment.Left
                        .pFooter(iFor0).Alignment = RtfHorizontalAlignment.Left
                        Exit Select
                    Case 1
                        .pHeader(iFor0).Alignment = RtfHorizontalAlignment.Right
                        .pFooter(iFor0).Alignment = RtfHorizontalAlignment.Right
                        Exit Select
                    Case 2
                        .pHeader(iFor0).Alignment = RtfHorizontalAlignment.Center
                        .pFooter(iFor0).Alignment = RtfHorizontalAlignment.Center
                        Exit Select
                End Select

                .HeaderTable13(0, iFor0).Content.Add(.pHeader(iFor0))
                .FooterTable13(0, iFor0).Content.Add(.pFooter(iFor0))
                iFor0 += 1
            Loop

            ' Logo scaled to 1 cm square and placed in the paragraph of the third header cell.
            Dim pic As New RtfPicture(.ElribexLogo)
            pic.Width = .CMToWordUnits
            pic.Height = .CMToWordUnits
            .pHeader(2).Content.Add(pic)

            ' Only the header table is added to the main section here.
            DOCX.MainSection.Header.Add(.HeaderTable13)

            ' Metadata set here overrides the constructor values and anything loaded from the
            ' template.
            With .DOCX
                .Creator = "Muster Beratung AG"
                With .Info
                    .Author = Environment.UserName
                    .Company = "Muster Beratung"
                    .CreationTime = Now
                    .Keywords = New String() {"Pyramide", "Hilfesystem", "Smart-Documenter"}
                    .Title = "Diese Form"
                    .Subject = "Ribbon-Dokumentation"
                End With
            End With
        End With
    End Sub
    Public Sub Save()
        ' Any held process is killed and cleared before the file is written.
        If Not Me.WORDApp Is Nothing Then
            Me.WORDApp.Kill()
            Me.WORDApp = Nothing
        End If
        ' A failing save is reported in a German message box and not rethrown, so callers cannot
        ' tell from the return whether Filename was written.
        Try
            Me.DOCX.Save(Me.Filename)
        Catch ex As Exception
            MsgBox("Die WORD-Datei konnte nicht erstellt werden! Sie enthält ungültige Inhalte.")
        End Try
    End Sub
    Public Sub ShowInWORD()
        If Me.WORDApp Is Nothing Then
            ' Opens the saved file through ControlTools.OpenDocument.
            Me.WORDApp = ControlTools.OpenDocument(Me.Filename)
            Me.WORDApp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Each Get…Paragraph call returns a new paragraph, so callers can add content without
    ''' affecting others. The three heading variants share the dark blue colour (46, 64, 104) and
    ''' differ in font and alignment. Level 1 is right-aligned, levels 2 and 3 are left-aligned. The
    ''' fonts are Nothing until SetForRibbonFormOutput has run.
    ''' </summary>
    Public Function GetHeader1Paragraph() As RtfParagraph
        Dim p As New RtfParagraph
        With p
            .ForeColor = Color.FromArgb(46, 64, 104)
            .Alignment = RtfHorizontalAlignment.Right
            .Font = Me.rtfHeader1Font
        End With
        Return p
    End Function
    Public Function GetHeader2Paragraph() As RtfParagraph
        Dim p As New RtfParagraph
        With p
            .ForeColor = Color.FromArgb(46, 64, 104)
            .Alignment = RtfHorizontalAlignment.Left
            .Font = Me.rtfHeader2Font
        End With
        Return p
    End Function
    Public Function GetHeader3Paragraph() As RtfParagraph
        Dim p As New RtfParagraph
        With p
            .ForeColor = Color.FromArgb(46, 64, 104)
            .Alignment = RtfHorizontalAlignment.Left
            .Font = Me.rtfHeader3Font
        End With
        Return p
    End Function
    ''' <summary>
    ''' Body text is black and justified in the 9-point body font.
    ''' </summary>
    Public Function GetBodyParagraph() As RtfParagraph
        Dim p As New RtfParagraph
        With p
            .ForeColor = Color.Black
            .Alignment = RtfHorizontalAlignment.Justify
            .Font = Me.rtfBodyFont
        End With
        Return p
    End Function
    ''' <summary>
    ''' Right-aligned italic comment font, for notes below an element.
    ''' </summary>
    Public Function GetSubElementParagraph() As RtfParagraph
        Dim p As New RtfParagraph
        With p
            .ForeColor = Color.Black
            .Alignment = RtfHorizontalAlignment.Right
            .Font = Me.rtfCommentFont
        End With
        Return p
    End Function

    Private Sub DOCX_RtfPageAdded(sender As Object, e As RtfPageAddedArgs) Handles DOCX.RtfPageAdded
    End Sub

    ''' <summary>
    ''' Splits BodyWidth equally: with 453.6 each cell is 226.8. Omitted contents leave a cell
    ''' empty. Before SetForRibbonFormOutput both widths are 0.
    ''' </summary>
    Public Function Get1Row2ColTable(Optional ContentCol0 As RtfObject = Nothing, Optional ContentCol1 As RtfObject = Nothing) As Objects.RtfTable
        Dim table As New Objects.RtfTable(1, 2)
        table.IsCellsFitPage = False
        table(0, 0).Width = Me.BodyWidth / 2
        table(0, 1).Width = Me.BodyWidth / 2
        table(0, 0).Alignment = System.Drawing.ContentAlignment.TopLeft
        table(0, 1).Alignment = System.Drawing.ContentAlignment.TopLeft
        If Not ContentCol0 Is Nothing Then table(0, 0).Content.Add(ContentCol0)
        If Not ContentCol1 Is Nothing Then table(0, 1).Content.Add(ContentCol1)
        Return table
    End Function
    ''' <summary>
    ''' Same as the two-column variant with thirds, e.g. 453.6 / 3 = 151.2 per cell. Each
    ''' non-Nothing argument goes into the cell with its position.
    ''' </summary>
    Public Function Get1Row3ColTable(Optional ContentCol0 As RtfObject = Nothing, Optional ContentCol1 As RtfObject = Nothing, Optional ContentCol2 As RtfObject = Nothing) As Objects.RtfTable
        Dim table As New Objects.RtfTable(1, 3)
        table.IsCellsFitPage = False
        table(0, 0).Width = Me.BodyWidth / 3
        table(0, 1).Width = Me.BodyWidth / 3
        table(0, 2).Width = Me.BodyWidth / 3
        table(0, 0).Alignment = System.Drawing.ContentAlignment.TopLeft
        table(0, 1).Alignment = System.Drawing.ContentAlignment.TopLeft
        table(0, 2).Alignment = System.Drawing.ContentAlignment.TopLeft
        If Not ContentCol0 Is Nothing Then table(0, 0).Content.Add(ContentCol0)
        If Not ContentCol1 Is Nothing Then table(0, 1).Content.Add(ContentCol1)
        If Not ContentCol2 Is Nothing Then table(0, 2).Content.Add(ContentCol2)
        Return table
    End Function
End Class

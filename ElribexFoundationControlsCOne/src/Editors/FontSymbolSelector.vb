' A ribbon dialog that lets the user pick one character from a set of symbol fonts. DefineSymbols
' turns per-font code ranges, plus user entries stored in My.Settings, into a flat list of Symbol
' records, each with a GUID ID. InitializeControl builds one docking tab per Category value.
' RefreshList fills a tab only the first time it is shown, rendering each glyph to a bitmap keyed
' by that ID. Clicks map back through ImageList key to ID to SymDic to Symbol, and OK or double
' click publish the choice through the read-only Selected properties and hide the form with
' DialogResult OK.
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Basics.Fonts
Imports System.Windows.Forms
Imports C1.Win.C1Command
Imports C1.Win.Ribbon
Imports Elribex.Foundation.Drawing.DrawLabel
Imports System.Drawing

Namespace Editors
Public Class FontSymbolSelector
    Inherits ccBaseRibbonForm
    ''' <summary>
    ''' One pickable glyph. Code is passed to ChrW when rendered, and ID is a fresh GUID, so two
    ''' entries with the same font and code still get distinct image keys.
    ''' </summary>
    Private Class Symbol
        Public Fontname As String = "Arial"      ' Font
        Public Code As Integer = 64      ' Code
        Public Key As String = ""
        Public Category As Category = FontSymbolSelector.Category.Verschiedenes
        Public ID As String = ""
        Public Fontstyle As FontStyle = FontStyle.Regular
        Public Sub New(Key As String, Fontname As String, Code As Integer, Category As Category, Optional SymbolFontStyle As FontStyle = FontStyle.Regular)
            Me.Fontname = Fontname
            Me.Key = Key
            Me.Code = Code
            Me.Category = Category
            Fontstyle = SymbolFontStyle
            Dim g As Guid = Guid.NewGuid
            ID = g.ToString()
        End Sub
    End Class

    ''' <summary>
    ''' One category tab with its list view and image list. Ready stays False until RefreshList has
    ''' filled it, and setting it back to False forces a rebuild on the next refresh.
    ''' </summary>
    Private Class TabEX
        Public DockingTab As New C1.Win.C1Command.C1DockingTabPage
        Public Category As Category = Category.Verschiedenes
        Public ImageList As New ImageList
        Public ListView As New ListView
        Public Ready As Boolean = False
        Public Sub New()
            DockingTab.Controls.Add(ListView)
            ListView.AutoArrange = True
            ListView.MultiSelect = False
        End Sub
    End Class

    ''' <summary>
    ''' Tab captions are taken from these member names, so renaming a member changes the visible tab
    ''' text. Benutzer is the only category whose entries are written to My.Settings.
    ''' </summary>
    Private Enum Category
        Landmarken
        Pfeile
        Kreuze
        Awesome
        Waffen
        Wetter
        Computer
        Ohr
        Auge
        Ökologie
        EmotionIcons
        Garten
        Globus
        Küche
        Reise
        Industrie
        Wissenschaft
        Schloss
        Bücher
        Berge
        Verschiedenes
        Benutzer
    End Enum

    ''' <summary>
    ''' Colour used both for the rendered list glyphs and for the ribbon previews.
    ''' </summary>
    Dim ElribexBlau As Color = Color.FromArgb(255, 46, 64, 107)
    ''' <summary>
    ''' Side length in pixels of every list image and tile. GetImage also derives its font size from
    ''' it (48 \ 2 = 24 points).
    ''' </summary>
    Dim ImageWidth As Integer = 48

    Dim ShowNames As Boolean = False
    Dim FFac As New FontFactory
    Dim SymbolBrush As Brush = New SolidBrush(ElribexBlau)

    ''' <summary>
    ''' Master list of every symbol; RefreshList filters it by category. SymDic maps Symbol.ID back
    ''' to the record, and TabDic maps each docking tab page to its TabEX.
    ''' </summary>
    Dim Symbols As List(Of Symbol) = Nothing
    Dim SymDic As Dictionary(Of String, Symbol) = Nothing
    Dim TabDic As Dictionary(Of C1.Win.C1Command.C1DockingTabPage, TabEX) = Nothing

    Dim UserSymbols As Dictionary(Of Image, Symbol) = Nothing

    ''' <summary>
    ''' CurrentTabEX is the tab that ribbutOK_Click reads its selection from. It is set during
    ''' initialisation and on every user tab change.
    ''' </summary>
    Dim SelectedCategory As Category = Category.Verschiedenes
    Dim CurrentTabEX As TabEX = Nothing


    Public Sub New()
        ' Raised while the tabs are being built so doctabMain_SelectedTabChanged ignores the
        ' events fired by TabPages.Clear and Add. InitializeControl resets it to False.
        InternalCall = True

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' initializations.
        InitializeControl()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub
    Private Sub InitializeControl()
        ' initializes the base control.
        MyBase.InitializeControl()

        SymDic = New Dictionary(Of String, Symbol)

        ' Symbols must exist before any tab is refreshed, because RefreshList iterates them.
        DefineSymbols()

        SelectedCategory = Category.Verschiedenes

        C1Label1.Visible = False
        ' The hidden label is used only as an off-screen renderer by GetImage.
        C1Label1.Size = New Size(ImageWidth, ImageWidth)

        Dim CatIndexes = EnumWrapper.IndexArray(GetType(Category)).ToList

        TabDic = New Dictionary(Of C1.Win.C1Command.C1DockingTabPage, TabEX)

        doctabMain.TabPages.Clear()

        ' One tab is built per category index, and tabs are added in the order of CatIndexes. The
        ' event handlers are shared by all tabs and look up the symbol through the sender or the
        ' selected tab.
        For Each i In CatIndexes
            Dim Nam As String = EnumWrapper.GetNameOfValue(GetType(Category), i, False, False, False)
            Dim NewTab = New TabEX
            NewTab.DockingTab.Name = "doctab" & Nam
            NewTab.DockingTab.Text = Nam
            NewTab.DockingTab.Tag = i
            NewTab.DockingTab.Visible = True
            NewTab.ListView.Dock = DockStyle.Fill
            NewTab.ListView.Name = "lstView" & Nam
            NewTab.ListView.HoverSelection = True
            NewTab.Category = CType(i, Category)
            doctabMain.TabPages.Add(NewTab.DockingTab)
            AddHandler NewTab.ListView.DoubleClick, AddressOf imglstItemCurrentItem
            AddHandler NewTab.ListView.SelectedIndexChanged, AddressOf CurrentItemChanged
            AddHandler NewTab.ListView.ItemMouseHover, AddressOf Item_MouseHover
            TabDic.Add(NewTab.DockingTab, NewTab)
        Next

        InternalCall = False

        doctabMain.Visible = True

        ' Only the first tab is built eagerly; every other tab is built when it is first selected.
        doctabMain.SelectedTab = TabDic.First.Value.DockingTab
        CurrentTabEX = TabDic.Values.First

        RefreshList(TabDic.First.Value)

    End Sub
    Private _SelectedFontname As String = ""
    Public ReadOnly Property SelectedFontname As String
        Get
            Return _SelectedFontname
        End Get
    End Property
    Private _SelectedCode As Integer = 64
    Public ReadOnly Property SelectedCode As Integer
        Get
            Return _SelectedCode
        End Get
    End Property
    Private _SelectedFontstyle As FontStyle = FontStyle.Regular
    Public ReadOnly Property SelectedFontStyle As FontStyle
        Get
            Return _SelectedFontstyle
        End Get
    End Property
    ''' <summary>
    ''' Renders one symbol as a square bitmap. The size comes from ImageWidth and the width argument
    ''' does not affect it. The glyph is drawn through C1Label1. If DrawToBitmap throws, the
    ''' exception is swallowed and the bitmap is returned undrawn.
    ''' </summary>
    Private Function GetImage(Symbol As Symbol, width As Integer) As Bitmap
        Dim Bmp As New Bitmap(ImageWidth, ImageWidth)
        Dim Br As Brush = New SolidBrush(ElribexBlau)
        Dim f As Font = FFac.GetFontOrDefault(Symbol.Fontname, ImageWidth \ 2, Symbol.Fontstyle, GraphicsUnit.Point)
        With C1Label1
            .Value = ChrW(Symbol.Code)
            .BackColor = Color.White
            .AutoSize = True
            .TextAlign = ContentAlignment.MiddleCenter
            .Font = f
            .ForeColor = ElribexBlau
            Try
                .DrawToBitmap(Bmp, New Rectangle(0, 0, ImageWidth, ImageWidth))
            Catch
                'im inputpanel...
            End Try
        End With
        Br.Dispose()
        Return Bmp
    End Function

    ''' <summary>
    ''' Lazily builds a tab. Each image of the tab's category is added under the key Symbol.ID, and
    ''' list item i gets image index i. That key is how the click handlers find the Symbol again. A
    ''' tab that is already Ready is left untouched.
    ''' </summary>
    Private Sub RefreshList(TabItem As TabEX)
        Me.UseWaitCursor = True
        ' DoEvents lets the wait cursor appear before the possibly long glyph rendering starts.
        Application.DoEvents()
        If TabItem.Ready = False Then
            If TabItem.Category = Category.Benutzer Then
                UserSymbols = New Dictionary(Of Image, Symbol)
            End If

            TabItem.ImageList.Images.Clear()
            TabItem.ImageList.ImageSize = New Size(ImageWidth, ImageWidth)
            TabItem.ImageList.ColorDepth = Windows.Forms.ColorDepth.Depth24Bit

            For Each Symbol In Symbols
                If Symbol.Category = TabItem.Category Then
                    Dim img As Image = GetImage(Symbol, ImageWidth)
                    TabItem.ImageList.Images.Add(Symbol.ID, img)
                End If
            Next
            With TabItem.ListView
                .Tag = TabItem.Category
                .TileSize = New Size(ImageWidth, ImageWidth)
                .BorderStyle = BorderStyle.FixedSingle
                .GridLines = True
                .BackColor = Color.White
                .View = View.LargeIcon
                .LargeImageList = TabItem.ImageList
                .Items.Clear()
            End With

            ' Items have empty text, so only the glyph image is shown. Tag holds the image, while
            ' lookups go through ImageIndex and the image list key.
            For i As Integer = 0 To TabItem.ListView.LargeImageList.Images.Count - 1
                Dim it As ListViewItem
                With TabItem.ListView
                    it = .Items.Add("", i)
                    it.Tag = TabItem.ImageList.Images.Item(i)
                End With
            Next
            TabItem.Ready = True
        End If
        Me.UseWaitCursor = False
        Application.DoEvents()
    End Sub

    Private Sub doctabMain_SelectedTabChanged(sender As Object, e As EventArgs) Handles doctabMain.SelectedTabChanged
        If Not InternalCall Then
            ' Throws if the selected page is not in TabDic; all pages come from InitializeControl,
            ' so each has an entry.
            CurrentTabEX = TabDic(doctabMain.SelectedTab)
            RefreshList(CurrentTabEX)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds Symbols from fixed ranges. For example, "Militaria", 34, 122, 209, 209, 163, 167
    ''' yields codes 34–122 (89), 209 (1) and 163–167 (5), which is 95 symbols. The same font may
    ''' appear in several calls, and one font (Heydings Icons, ESRI) may add up to several ranges.
    ''' </summary>
    Private Sub DefineSymbols()
        Symbols = New List(Of Symbol)
        AddRange(Category.Waffen, "Bomb!", 34, 126)
        AddRange(Category.Waffen, "Militaria", 34, 122, 209, 209, 163, 167)
        AddRange(Category.Waffen, "Gun 2", 65, 90)
        AddRange(Category.Wetter, "Clouds Mix", 34, 126)
        AddRange(Category.Wetter, "Weather Icons", &HF000, &HF0EB)
        AddRange(Category.Computer, "Computer icons", 48, 90)
        AddRange(Category.Computer, "computer mouse", 34, 122)
        AddRange(Category.Computer, "Heydings Icons", 34, 126)
        AddRange(Category.Ohr, "Ear", 36, 122)
        AddRange(Category.Auge, "Eyes", 64, 80)
        AddRange(Category.Awesome, "FontAwesome", &HF000, &HF280)
        AddRange(Category.Globus, "Globe Icons", 34, 126)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 35, 38)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 42, 50)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 55, 58)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 65, 125)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 161, 172)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 174, 199)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 207, 229)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 231, 231)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 233, 239)
        AddRange(Category.Landmarken, "ESRI Geometric Symbols", 241, 250)
        AddRange(Category.Pfeile, "FourEarsArrows", 32, 125, 161, 249)
        AddRange(Category.Pfeile, "Pointers", 33, 252)
        AddRange(Category.Pfeile, "PizzaDude Pointers", 65, 120)
        AddRange(Category.EmotionIcons, "Emoticons", 35, 125)
        AddRange(Category.Ökologie, "Ecology", 34, 124)
        AddRange(Category.Küche, "DJ Kitchen", 65, 122)
        AddRange(Category.Kreuze, "CRUX", 48, 52, 54, 57, 65, 65)
        AddRange(Category.Kreuze, "CRUX", 67, 72, 74, 122)
        AddRange(Category.Reise, "Travelcons Outline", 31, 126)
        AddRange(Category.Waffen, "Shooter", 34, 126)
        AddRange(Category.Wissenschaft, "Science Icons", 34, 124, 161, 254)
        AddRange(Category.Berge, "Mountain", 44, 124)
        AddRange(Category.Industrie, "Industrial Worker", 44, 124)
        AddRange(Category.Bücher, "Library", 44, 124, 161, 255)
        AddRange(Category.Schloss, "Lock", 34, 126, 192, 255)
        AddRange(Category.Schloss, "Samys Keys'N'Keys", 34, 126, 192, 255)
        AddRange(Category.Garten, "Kalocsai Flowers", 48, 90)
        AddRange(Category.Garten, "Garden Icons", 34, 126, 161, 254)
        AddRange(Category.Verschiedenes, "Chess Condal", 107, 114, 116, 116, 119, 119)
        AddRange(Category.Verschiedenes, "Icon-Works", 33, 121, 192, 249)
        AddRange(Category.Verschiedenes, "Hipster Icons", 34, 116)
        AddRange(Category.Verschiedenes, "coffee icons", 34, 126)
        AddRange(Category.Verschiedenes, "Heydings Controls", 65, 88, 97, 119)
        AddRange(Category.Verschiedenes, "watches", 34, 126)
        AddRange(Category.Verschiedenes, "WC Sold Out E Bta", 33, 378)
        AddRange(Category.Verschiedenes, "Symbol", 34, 126)
        AddRange(Category.Verschiedenes, "T.V.", 34, 126)
        ' The setting has the form "~Font#Code~Font#Code", as written by
        ' RefreshUserSymbolsSetting. The leading "~" produces an empty first part, which is
        ' skipped. Val reads the numeric prefix of the code text.
        Dim UserSymbolString As String = My.Settings.UserFontSymbols
        If UserSymbolString <> "" Then
            Dim Parts = Split(UserSymbolString, "~")
            For Each Part As String In Parts
                If Part <> "" Then
                    Dim v = Split(Part, "#")
                    Dim FontName As String = v(0)
                    Dim Code As Integer = CInt(Val(v(1)))
                    AddRange(Category.Benutzer, FontName, Code, Code)
                End If
            Next
        End If

        ' The IDs are fresh GUIDs, so ContainsKey normally never hits; it only guards Add against
        ' a duplicate key.
        SymDic = New Dictionary(Of String, Symbol)
        For Each Symbol In Symbols
            If Not SymDic.ContainsKey(Symbol.ID) Then
                SymDic.Add(Symbol.ID, Symbol)

            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds every code from A to E inclusive, then optionally A1–E1 and A2–E2. An extra range is
    ''' used only when its start is above zero, so the default -1 leaves it out. A range whose end
    ''' is below its start adds nothing.
    ''' </summary>
    Private Sub AddRange(Category As Category, Fontname As String, A As Integer, E As Integer, Optional A1 As Integer = -1, Optional E1 As Integer = -1, Optional A2 As Integer = -1, Optional E2 As Integer = -1)

        For i As Integer = A To E
            Symbols.Add(New Symbol(i.ToString, Fontname, i, Category))
        Next
        If A1 > 0 Then
            For i As Integer = A1 To E1
                Symbols.Add(New Symbol(i.ToString, Fontname, i, Category))
            Next
        End If
        If A2 > 0 Then
            For i As Integer = A2 To E2
                Symbols.Add(New Symbol(i.ToString, Fontname, i, Category))
            Next
        End If


    End Sub

    ''' <summary>
    ''' Double-click handler for every tab. It takes the first selected item and copies its font and
    ''' code into the result, then closes the dialog as OK. With no selection, SelectedItems(0)
    ''' throws and the exception is swallowed, so the dialog stays open.
    ''' </summary>
    Private Sub imglstItemCurrentItem(sender As Object, e As EventArgs)
        Try
            Dim lstView As ListView = CType(sender, ListView)
            Dim current As ListViewItem = lstView.SelectedItems(0)
            Dim imgList As ImageList = current.ImageList

            Dim sel As String = imgList.Images.Keys.Item(current.ImageIndex)

            _SelectedFontname = SymDic(sel).Fontname
            _SelectedCode = SymDic(sel).Code
            DialogResult = DialogResult.OK
            Hide()
        Catch
            'nothing
        End Try
    End Sub

    Private Sub ribbutOpenDialog_Click(sender As Object, e As EventArgs) Handles ribbutOpenDialog.Click
        ' Lets the user pick any font and character. The pick becomes a Benutzer symbol that is
        ' kept in memory and persisted immediately.
        Dim FO As New FontEditor("Arial", 64, Font.Style)
        If FO.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim Code As Integer = FO.SelectedCharacterCode
            Dim FontName = FO.SelectedFontName
            Dim NewSym As New Symbol(Code.ToString, FontName, Code, Category.Benutzer)
            Symbols.Add(NewSym)
            SymDic.Add(NewSym.ID, NewSym)
            RefreshUserSymbolsSetting()
            ' Resetting Ready makes the user tab and the selected tab rebuild from Symbols.
            For Each T As TabEX In TabDic.Values
                If T.Category = Category.Benutzer Then T.Ready = False
            Next
            TabDic(doctabMain.SelectedTab).Ready = False
            RefreshList(TabDic(doctabMain.SelectedTab))
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected symbol from Symbols and rewrites the setting. Built-in symbols come
    ''' back on the next DefineSymbols, so only Benutzer deletions persist. Its SymDic entry is left
    ''' in place. Any failure, including no selection, is swallowed.
    ''' </summary>
    Private Sub ribbutDelete_Click(sender As Object, e As EventArgs) Handles ribbutDelete.Click
        Try
            Dim CurrentItem = TabDic(doctabMain.SelectedTab).ListView.SelectedItems(0)
            Dim Sym As Symbol = SymDic(CurrentItem.ImageList.Images.Keys.Item(CurrentItem.ImageIndex))
            Symbols.Remove(Sym)

            RefreshUserSymbolsSetting()

            TabDic(doctabMain.SelectedTab).Ready = False
            RefreshList(TabDic(doctabMain.SelectedTab))

        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Serialises every Benutzer symbol as "~Font#Code". For example, two entries give
    ''' "~Arial#64~Ear#40", and no entries give an empty string, which DefineSymbols skips. Saving
    ''' happens on every add and delete.
    ''' </summary>
    Private Sub RefreshUserSymbolsSetting()
        Dim v As String = ""
        For Each sym In Symbols
            If sym.Category = Category.Benutzer Then
                v = v & "~" & sym.Fontname & "#" & sym.Code.ToString
            End If
        Next
        My.Settings.UserFontSymbols = v
        My.Settings.Save()
    End Sub
    ''' <summary>
    ''' Like the double-click handler, but it reads CurrentTabEX and also copies the font style.
    ''' With nothing selected, the exception is swallowed and the dialog stays open.
    ''' </summary>
    Private Sub ribbutOK_Click(sender As Object, e As EventArgs) Handles ribbutOK.Click
        Try
            Dim lstView As ListView = CurrentTabEX.ListView
            Dim current As ListViewItem = lstView.SelectedItems(0)
            Dim imgList As ImageList = current.ImageList
            Dim sel As String = imgList.Images.Keys.Item(current.ImageIndex)

            _SelectedFontname = SymDic(sel).Fontname
            _SelectedCode = SymDic(sel).Code
            _SelectedFontstyle = SymDic(sel).Fontstyle
            DialogResult = DialogResult.OK
            Hide()
        Catch
            'nothing
        End Try

    End Sub

    Private Sub ribbutCancel_Click(sender As Object, e As EventArgs) Handles ribbutCancel.Click
        DialogResult = DialogResult.Cancel
        Hide()

    End Sub

    ''' <summary>
    ''' Updates the ribbon preview: the glyph in its own font at 48, the same code in Arial at 32,
    ''' and the code and font name text. SelectedIndexChanged also fires when the selection is
    ''' cleared, and then SelectedItems(0) throws and is swallowed.
    ''' </summary>
    Private Sub CurrentItemChanged(sender As Object, e As EventArgs)
        Try
            Dim CurrentItem = TabDic(doctabMain.SelectedTab).ListView.SelectedItems(0)
            Dim Symbol As Symbol = SymDic(CurrentItem.ImageList.Images.Keys.Item(CurrentItem.ImageIndex))

            ribbutPicture.LargeImage = DrawLabelSymbol.GetImage(Symbol.Code, Symbol.Fontname, FontStyle.Regular, 48, ElribexBlau)
            ribbutArial.LargeImage = DrawLabelSymbol.GetImage(Symbol.Code, "Arial", FontStyle.Regular, 32, ElribexBlau)

            ribtxtCode.Text = Symbol.Code.ToString
            ribtxtFontname.Text = Symbol.Fontname
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' HoverSelection makes hovering select the item, so this shows the same preview as
    ''' CurrentItemChanged for the list under the mouse. If sender is not a ListView, the TryCast
    ''' yields Nothing and the resulting exception is swallowed.
    ''' </summary>
    Private Sub Item_MouseHover(sender As Object, e As EventArgs)

        Dim lstV = TryCast(sender, ListView)

        Try

            Dim CurrentItem = lstV.SelectedItems(0)
            Dim Symbol As Symbol = SymDic(CurrentItem.ImageList.Images.Keys.Item(CurrentItem.ImageIndex))


            ribbutPicture.LargeImage = DrawLabelSymbol.GetImage(Symbol.Code, Symbol.Fontname, FontStyle.Regular, 48, ElribexBlau)
            ribbutArial.LargeImage = DrawLabelSymbol.GetImage(Symbol.Code, "Arial", FontStyle.Regular, 32, ElribexBlau)

            ribtxtCode.Text = Symbol.Code.ToString
            ribtxtFontname.Text = Symbol.Fontname

        Catch
            ' nix
        End Try
    End Sub
End Class
End Namespace

' Lets the user pick a vector bitmap from the icon resources. The constructor first loads every
' resource entry that is CCIcon XML into three dictionaries that share one key, and then renders
' those definitions into an image list shown as large icons. SelectedItem maps the single selected
' list item back to its definition through that key. A double-click hides the form rather than
' closing it, so the caller can still read SelectedItem afterwards.
Imports Elribex.Foundation.Controls.Bitmaps
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Supplies
Imports C1.Win.FlexGrid
Imports C1.Win.FlexGrid.Subtotals
Imports Elribex.Foundation.Basics
Imports Elribex.Foundation.Drawing.Style
Imports System.Resources

Namespace Editors
Public Class BitmapResourceEditor
    Inherits ccBaseRibbonForm
    Public Sub New(Optional ItemPreset As BitmapDefinition = Nothing)
        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Text = "Auswahl eines Vektor Bitmaps aus einer Resource"
        ' Must run before RefreshList, because Items stays Nothing until ReadResources creates it.
        ReadResources()
        CurrentItem = ItemPreset

        FinalizeControl()
        RefreshList()
    End Sub
    Private CurrentItem As BitmapDefinition
    Private _ImageSize As Integer = 64
    Public Property ImageSize As Integer
        Get
            Return _ImageSize
        End Get
        Set(value As Integer)
            ' Only sizes from 1 to 256 are accepted. Any other value is ignored without error, and
            ' the list keeps its current size.
            If value > 0 And value < 257 Then
                _ImageSize = value
                ' Changing the size re-renders every icon and rebuilds the list at the new size.
                RefreshList()
            End If
        End Set
    End Property
    Public ReadOnly Property SelectedItem As BitmapDefinition
        Get
            ' Returns Nothing when nothing or more than one item is selected. The item text is the
            ' dictionary key, because RefreshList passes Key as the item text.
            If lstViewItem.SelectedItems.Count = 1 Then
                Dim key = lstViewItem.SelectedItems.Item(0).Text
                Return Items.Item(key)
            End If
            Return Nothing
        End Get
    End Property
    Private OutlineColor As Color = Color.Gray
    Private ImageWidth As Integer = 64
    Private BMP As Bitmap = Nothing
    Private G As Graphics = Nothing
    ''' <summary>
    ''' Field initializers run in declaration order, so this is computed once from the initial size
    ''' of 64, giving (0, 0, 63, 63). Later ImageSize changes do not update it.
    ''' </summary>
    Private Frame As Rectangle = New Rectangle(0, 0, ImageSize - 1, ImageSize - 1)
    Private OutlinePen As Pen = New Pen(OutlineColor)

    Private BackFillBrush As SolidBrush = New SolidBrush(Me.BackColor)
    Private ItemsXML As Dictionary(Of String, String) = Nothing
    Private Items As Dictionary(Of String, BitmapDefinition) = Nothing
    Private ItemIndex As Dictionary(Of String, Integer) = Nothing
    Private Sub ReadResources()

        Dim Resources As Dictionary(Of String, ResourceSet) = New Dictionary(Of String, ResourceSet)
        ' GetResourceSet is called with createIfNotExists and tryParents both True, so a missing
        ' culture falls back to the parent or neutral resources.
        Resources.Add("SYVORAIcons", Elribex.Resources.External.SYVORAIcons.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True))
        Resources.Add("ShoMoIcons", My.Resources.ShoMoIcons.ResourceManager.GetResourceSet(System.Globalization.CultureInfo.CurrentCulture, True, True))


        ItemsXML = New Dictionary(Of String, String)
        Items = New Dictionary(Of String, BitmapDefinition)
        ItemIndex = New Dictionary(Of String, Integer)
        Dim i As Integer = -1
        For Each ResourceSetKey In Resources.Keys
            For Each obj As DictionaryEntry In Resources.Item(ResourceSetKey)
                Dim value = obj.Key.ToString()
                Dim icon = Resources.Item(ResourceSetKey).GetObject(value)

                Dim s = ""
                Dim T As ResourceType = Nothing
                ' s and T are filled by reference. Only entries reported as CCIcon (vector icon XML) are
                ' kept, and s then holds their XML.
                Iconing.GetImageAsPNG(icon, Nothing, s, T, True)
                If T = ResourceType.CCIcon Then
                    Dim sXML As String = s
                    Dim NBMP As BitmapDefinition = BitmapDefinition.FromXML(sXML)
                    ' Prefixing the set name keeps entries with the same name in different sets
                    ' apart. A repeated key would still make Dictionary.Add throw.
                    Dim Key As String = ResourceSetKey + "_" + value
                    ' Entries whose XML does not parse are skipped, which keeps ItemsXML, Items
                    ' and ItemIndex the same size and aligned.
                    If Not NBMP Is Nothing Then
                        ItemsXML.Add(Key, sXML)
                        Items.Add(Key, NBMP)
                        ' Records the insertion position, for example 0 for the first kept icon.
                        ' It equals the image index later, only because RefreshList adds images by
                        ' enumerating Items in the same order.
                        ItemIndex.Add(Key, Items.Count - 1)
                    End If
                End If
            Next

        Next
    End Sub
    Private Sub RefreshList()
        imglstItem.ImageSize = New Size(ImageSize, ImageSize)
        ' Clearing and re-adding keeps the image positions matching the ItemIndex values.
        imglstItem.Images.Clear()

        For Each Key In Items.Keys
            BMP = Items.Item(Key).ToBMP(ImageSize, ImageSize)
            imglstItem.Images.Add(Key, BMP)

        Next
        With lstViewItem

            .TileSize = New Size(ImageSize, ImageSize)
            .GridLines = True
            .View = View.LargeIcon


            .LargeImageList = imglstItem
            .Items.Clear()
            For Each Key In Items.Keys
                ' The second argument is the image index into LargeImageList. The key is used both
                ' as the item text and, on the next line, as the Tag.
                Dim item As ListViewItem = .Items.Add(Key, ItemIndex.Item(Key))
                item.Tag = Key
            Next
        End With
        RefreshControls()
    End Sub
    Private Sub Editor_DoubleClick(sender As Object, e As EventArgs) Handles lstViewItem.DoubleClick
        Me.Hide()
    End Sub


End Class
End Namespace

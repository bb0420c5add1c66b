' Builds a context menu for a ccGMAPControl map that holds a single delete-point item, and shows
' it on request. The constructor stores the map and turns on its hit testing before building the
' menu, and RefreshMenus later swaps in another map and displays the strip.
Imports System.Windows.Forms
Imports Elribex.Foundation.Cartographics

Namespace ccGMAP
Public Class MapDigitizerMenuStrip


    Private SourceMap As ccGMAPControl = Nothing

    Sub New(Map As ccGMAPControl)
        MyBase.New()
        SourceMap = Map
        Strip = New ContextMenuStrip
        SourceMap.HitTest = True
        Strip.Text = "Befehle gegen eine Karte"
        GetSimpleMenu()
    End Sub


    WithEvents Strip As ContextMenuStrip

    Public Function GetSimpleMenu() As ContextMenuStrip
        ' Each call replaces the previous strip with a fresh one, so items never pile up across
        ' repeated calls.
        Strip = New ContextMenuStrip
        CreateStandardStrip(False)
        Return Strip
    End Function

    Private Function GetMenuItemsMarker() As ToolStripItem()
        Dim Items As New List(Of ToolStripItem)
        ' The Tag holds whichever map was current when the menu was built, and RefreshMenus does
        ' not change it.
        Dim MI As New ToolStripMenuItem With {.Name = "Punkt löschen", .Text = "Punkt löschen", .ToolTipText = "", .Tag = SourceMap}
        Items.Add(MI)
        AddHandler MI.Click, AddressOf DeletePoint
        Return Items.ToArray
    End Function

    Private Sub DeletePoint(sender As Object, e As EventArgs)
    End Sub

    Private Sub CreateStandardStrip(AsSubMenü As Boolean)
        With Strip.Items
            Call .AddRange(GetMenuItemsMarker)
        End With


    End Sub


    Public Sub RefreshMenus(Map As ccGMAPControl)
        SourceMap = Map
        Strip.Show()
    End Sub
End Class
End Namespace

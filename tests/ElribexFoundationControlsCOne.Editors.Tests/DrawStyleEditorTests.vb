Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports Elribex.Foundation.Drawing
Imports Elribex.Foundation.Basics.Drawing
Imports Elribex.Foundation.Controls.COne.Editors
Imports Xunit

''' <summary>
''' These tests drive the style editor's pick dialogs through WhenShown timers and check the styles
''' written back and the preview bitmap.
''' </summary>
Public Class DrawStyleEditorTests

    ''' <summary>
    ''' Picks the tile named Name in a pick dialog (hatch, dash, width) and presses OK.
    ''' </summary>
    Friend Shared Sub Pick(Dialog As Form, Name As String)
        ' Single throws if the dialog holds other than one ListView, or if the tile count named
        ' Name is not exactly one, so a renamed tile fails loudly.
        Dim List As ListView = Dialog.Controls.OfType(Of ListView).Single
        List.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = Name).Selected = True
        ' A standard dialog button takes focus, so PerformClick works here, unlike the ribbon
        ' buttons Click handles.
        Dim Ok As Button = CType(Dialog.AcceptButton, Button)
        Ok.PerformClick()
    End Sub

    <Fact>
    Public Sub TheDashDialogSetsTheLineStyleAndThePreviewDrawsIt()
        Dim Style As New DrawStyle(AttributeType.Line Or AttributeType.Area)
        Style.LineAttribute.Color = Color.Blue
        Style.LineAttribute.Width = Elribex.Foundation.Basics.DrawingLineWidth._3_Pixel
        Using E As New DrawStyleEditor(Style, "Test", True)
            E.Show()
            Pump()
            ' The width dialog opens on the style's width: OK alone keeps it.
            WhenShown(Of LineWidthEditor)(Sub(D) CType(D.AcceptButton, Button).PerformClick())
            Click(E, E.inpbutPenThickness)
            Assert.Equal(Elribex.Foundation.Basics.DrawingLineWidth._3_Pixel, E.DrawStyle.LineAttribute.Width)
            WhenShown(Of LineDashEditor)(Sub(D) Pick(D, "Dash"))
            Click(E, E.inpbutDashStyle)
            Assert.Equal(DashStyle.Dash, E.DrawStyle.LineAttribute.DashStyle)
            WhenShown(Of HatchEditor)(Sub(D) Pick(D, "Cross"))
            Click(E, E.inpbutHatch)
            Assert.Equal(HatchStyle.Cross, E.DrawStyle.AreaAttribute.HatchStyle)
            ' The preview: outline in blue, a cross hatch inside.
            Dim B As Bitmap = E.Example(New Size(200, 200))
            Dim Blue As Integer = 0
            For x As Integer = 0 To 199
                For y As Integer = 0 To 199
                    Dim P As Color = B.GetPixel(x, y)
                    ' A pixel counts as blue when its blue channel exceeds both red and green by
                    ' more than 80, which lets tinted anti-aliased edge pixels count too.
                    If P.B > P.R + 80 AndAlso P.B > P.G + 80 Then Blue += 1
                Next
            Next
            ' Of the 40000 pixels, between 50 and 2000 must be blue: enough for a thin outline,
            ' but too few for a large blue-filled area.
            Assert.InRange(Blue, 50, 2000)
            Click(E, E.ribbutCancel)
            ' Cancel puts back the starting style, so the dash picked above returns to Solid.
            Assert.Equal(DashStyle.Solid, E.DrawStyle.LineAttribute.DashStyle)
        End Using
    End Sub

    <Fact>
    Public Sub AnAreaWithoutALineIsFilledAndShowsNoLineSettings()
        Dim Style As New DrawStyle(AttributeType.Area)
        Style.AreaAttribute.ForeColor = Color.Blue
        Using E As New DrawStyleEditor(Style, "Test", True)
            ' Example renders even on an editor that was never shown.
            Dim B As Bitmap = E.Example(New Size(200, 200))
            ' An exact ARGB match at this inner point means the area is painted solid blue there,
            ' with no hatch or transparency.
            Assert.Equal(Color.Blue.ToArgb, B.GetPixel(60, 100).ToArgb)
            ' The style has no Line attribute, so the pen colour button is collapsed.
            Assert.Equal(C1.Win.C1InputPanel.Visibility.Collapsed, E.inpbutPenColor.Visibility)
        End Using
    End Sub

End Class

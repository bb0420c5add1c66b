Imports System.Drawing
Imports System.Windows.Forms
Imports Elribex.Foundation.Controls
Imports Xunit

Public Class ControlsTests

    <Fact>
    Public Sub UHD4KToolsMeasuresTextWithTheFont()
        ' This test needs DejaVu Sans installed, which FontFactoryTests also asserts.
        Using f As New Font("DejaVu Sans", 12)
            Dim t As New UHD4KTools(f)
            Dim one As Size = t.TextSize("W")
            Dim four As Size = t.TextSize("WWWW")
            ' The width must grow with the text and not stay constant.
            Assert.True(four.Width > 2 * one.Width)
            ' The reservation for 10 characters is 10 times QuadWidth, to three decimal places.
            Assert.Equal(t.QuadWidth * 10, t.GetLengthReservation(10), 3)
            Assert.True(t.TextLength("WWWW") <= four.Width)
        End Using
        ' Passing Nothing throws InvalidCastException, not ArgumentNullException.
        Assert.Throws(Of InvalidCastException)(Function() New UHD4KTools(Nothing))
    End Sub

    <Fact>
    Public Sub ExtCheckedListBoxValueIsABitSet()
        Using lb As New ExtCheckedListBox()
            lb.Items.AddRange(New Object() {"a", "b", "c"})
            ' 5 Or 8 is 13, which sets bits 0, 2 and 3. Items 0 and 2 get checked, and bit 3 has
            ' no item among the three.
            lb.Value = 5 Or 8
            Assert.True(lb.GetItemChecked(0))
            Assert.False(lb.GetItemChecked(1))
            Assert.True(lb.GetItemChecked(2))
            lb.SetItemChecked(1, True)
            ' After checking item 1 and clearing item 0, the bits are 1 and 2 plus the kept bit 3,
            ' which gives 14.
            lb.SetItemChecked(0, False)
            ' Bit 8 has no item and survives.
            Assert.Equal(2 Or 4 Or 8, lb.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ExtCheckedListBoxValueOnAListOf33Items()
        ' The list holds one item more than an Integer has bits.
        Using lb As New ExtCheckedListBox()
            For i As Integer = 0 To 32
                lb.Items.Add("item " & i)
            Next
            ' The value 5 checks items 0 and 2 only, so item 32 stays unchecked.
            lb.Value = 5
            Assert.True(lb.GetItemChecked(2))
            Assert.False(lb.GetItemChecked(32))
            lb.SetItemChecked(1, True)
            Assert.Equal(7, lb.Value)
        End Using
    End Sub

    <Fact>
    Public Sub PictureboxExDrawsInUserCoordinates()
        Using f As New Form With {.ClientSize = New Size(500, 300)}
            Dim p As New PictureboxEx()
            f.Controls.Add(p)
            f.Show()
            ' Letting the message loop run gives the control its size and first paint before the
            ' asserts.
            Application.DoEvents()
            ' The default x range is 0 to 100.
            Assert.Equal(100.0F, p.Xmax)
            p.ScaleXY(0, 200, 0, 100)
            p.ScaleXY(5, 1, 0, 50)       ' a reversed x range is ignored
            ' The reversed x range was refused, but the y range 0 to 50 from the same call still
            ' applied.
            Assert.Equal(200.0F, p.Xmax)
            Assert.Equal(50.0F, p.Ymax)
            ' This is a red block filling x 0 to 100 and y 0 to 25, with a black border.
            p.Block(0, 0, 100, 25, True, "Black", 1, "Red")
            p.Line(100, 50, 200, 0, "Blue", 3)
            p.Refresh()
            Application.DoEvents()
            ' The drawing is the Image of the first child control, a PictureBox.
            Dim bmp As Bitmap = CType(CType(p.Controls(0), PictureBox).Image, Bitmap)
            Assert.NotNull(bmp)
            ' x 50 of 0..200 and y 10 of 0..50 lie in the lower left quarter of the picture.
            Dim inside As Color = bmp.GetPixel(CInt(bmp.Width / 4), CInt(bmp.Height * 0.8))
            Assert.Equal(Color.Red.ToArgb(), inside.ToArgb())
            ' At 0.2 of the height from the top, y is 40, which is above the block's top edge at
            ' 25, so the pixel is transparent.
            Assert.Equal(0, bmp.GetPixel(CInt(bmp.Width * 0.25), CInt(bmp.Height * 0.2)).A)
            ' The blue line runs from (100, 50) to (200, 0) and passes (150, 25). That point is at
            ' 0.75 of the width and half the height.
            Dim midLine As Color = bmp.GetPixel(CInt((bmp.Width - 1) * 0.75), CInt((bmp.Height - 1) * 0.5))
            Assert.Equal(Color.Blue.ToArgb(), midLine.ToArgb())
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub PictureboxExCircleIsRoundOnAWideControl()
        Using f As New Form With {.ClientSize = New Size(500, 300)}
            ' On 400 by 200 pixels with both ranges 0 to 100, one unit is 4 px wide and 2 px high.
            ' A circle scaled per axis would therefore be 160 px wide and 80 px high.
            Dim p As New PictureboxEx With {.Size = New Size(400, 200)}
            f.Controls.Add(p)
            f.Show()
            Application.DoEvents()
            ' Default ranges 0..100 on both axes, so a user unit is wider than it is high.
            p.Circle(50, 50, 20, True, "Black", 1, "Red")
            p.Refresh()
            Application.DoEvents()
            Dim bmp As Bitmap = CType(CType(p.Controls(0), PictureBox).Image, Bitmap)
            Dim cx As Integer = CInt((bmp.Width - 1) / 2)
            Dim cy As Integer = CInt((bmp.Height - 1) / 2)
            Dim across As Integer = 0
            For x As Integer = 0 To bmp.Width - 1
                If bmp.GetPixel(x, cy).ToArgb() = Color.Red.ToArgb() Then across += 1
            Next
            Dim down As Integer = 0
            For y As Integer = 0 To bmp.Height - 1
                If bmp.GetPixel(cx, y).ToArgb() = Color.Red.ToArgb() Then down += 1
            Next
            Assert.True(across > 50)
            ' Red runs across and down through the centre must agree within 4 pixels, which shows
            ' the circle is round.
            Assert.InRange(down, across - 4, across + 4)
            f.Close()
        End Using
    End Sub
End Class

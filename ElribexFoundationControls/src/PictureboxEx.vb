' A user control that draws lines, rectangles, circles and ellipses into a Bitmap shown in picBox,
' using a user coordinate range that is 0 to 100 on both axes by default. NewScale derives
' pixels-per-unit factors from the picture box size and that range. X2W and Y2H then map each
' coordinate to a pixel, flipping Y so larger values sit higher. Load sets the defaults, scales
' and calls Cls, which creates the bitmap every drawing call needs. Each drawing call opens a
' Graphics on Picture, draws and disposes it, and optional colour names and widths fall back to
' the control's current settings.
Namespace Elribex.Foundation.Controls
Public Class PictureboxEx

#Region "DIM"

    ''' <summary>
    ''' User spans Xmax-Xmin and Ymax-Ymin, refreshed by NewScale in All or User mode.
    ''' </summary>
    Private DeltaX, DeltaY As Single
    ''' <summary>
    ''' Pixel spans, one less than the picture box width and height.
    ''' </summary>
    Private DeltaW, DeltaH As Integer
    ''' <summary>
    ''' Pixels per user unit. A 201-pixel-wide box with X from 0 to 100 gives DeltaW 200 and FX2W 2.
    ''' </summary>
    Private FY2H, FX2W As Single
    Private cntWidth As Integer
    Private cntHeight As Integer

    ' DefaultEinstellungen des Controls
    Private DefaultLineColor As Color = Color.Black
    ''' <summary>
    ''' Fallback values copied into the working fields at Load.
    ''' </summary>
    Private DefaultLineWidth As Integer = 1
    Private DefaultBackgroundColor As Color = Color.WhiteSmoke
    Private DefaultBorderColor As Color = Color.Gray
    Private DefaultFillColor As Color = Color.Gray
    Private DefaultBorderWidth As Integer = 1

    ''' <summary>
    ''' Load resets this to DefaultBorderWidth, so a value set before Load is overwritten. A value
    ''' of 0 or less suppresses the border.
    ''' </summary>
    Private _BorderWidth As Integer = 1
    Private _BorderColor As Color
    Private _LineColor As Color
    Private _LineWidth As Integer
    Private _FillColor As Color
    Private _BackgroundColor As Color
    ''' <summary>
    ''' Recreated from Picture by each drawing method and disposed before it returns, so it is not
    ''' usable between calls.
    ''' </summary>
    Private _G As Graphics
    ''' <summary>
    ''' Nothing until the first Cls. Each Cls replaces it with a blank bitmap sized to picBox.
    ''' </summary>
    Private Picture As Bitmap
    Private Wmin, Wmax As Integer
    ''' <summary>
    ''' Hmax is the bottom pixel row and serves as the origin for user Ymin.
    ''' </summary>
    Private Hmin, Hmax As Integer
    ''' <summary>
    ''' User range, changed only by Load and ScaleXY.
    ''' </summary>
    Private _Xmin, _Xmax, _Ymin, _Ymax As Single

#End Region

#Region "PROPERTY"

    ''' <summary>
    ''' Takes effect at the next Cls, the only caller of DrawBorder.
    ''' </summary>
    Public Property Borderwidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal Value As Integer)
            _BorderWidth = Value
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal Value As Color)
            _BorderColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Used when a drawing call passes an empty colour name. Load resets it to black.
    ''' </summary>
    Public Property LineColor() As Color
        Get
            Return _LineColor
        End Get
        Set(ByVal Value As Color)
            _LineColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Used when a call passes a width outside 1 to 49, including the default -1.
    ''' </summary>
    Public Property LineWidth() As Integer
        Get
            Return _LineWidth
        End Get
        Set(ByVal Value As Integer)
            _LineWidth = Value
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            Return _FillColor
        End Get
        Set(ByVal Value As Color)
            _FillColor = Value
        End Set
    End Property

    ''' <summary>
    ''' Read-only; change the range through ScaleXY.
    ''' </summary>
    Public ReadOnly Property Xmin() As Single
        Get
            Return _Xmin
        End Get
    End Property

    Public ReadOnly Property Xmax() As Single
        Get
            Return _Xmax
        End Get
    End Property

    Public ReadOnly Property Ymin() As Single
        Get
            Return _Ymin
        End Get
    End Property

    Public ReadOnly Property Ymax() As Single
        Get
            Return _Ymax
        End Get
    End Property

#End Region

#Region "EVENT"

    ''' <summary>
    ''' The order matters: defaults first, then NewScale computes the factors from the picture box
    ''' size, then Cls creates a bitmap at that size and draws the border.
    ''' </summary>
    Private Sub cntCCPicturebox_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        _Xmin = 0
        _Xmax = 100
        _Ymin = 0
        _Ymax = 100

        _LineColor = DefaultLineColor
        _LineWidth = DefaultLineWidth
        _BackgroundColor = Control.DefaultBackColor
        _BorderColor = DefaultBorderColor
        _BorderWidth = DefaultBorderWidth
        _FillColor = DefaultFillColor

        With Me.picBox
            .SizeMode = PictureBoxSizeMode.Normal
            .Size = Me.ClientSize
            .Location = New Point(0, 0)
            .BackColor = DefaultBackgroundColor
        End With
        ' NewScale resizes picBox to the control's outer Size, replacing the ClientSize assigned
        ' just above.
        Me.NewScale(ScalingMode.All)

        Me.Cls()

    End Sub


    'Die Darstellungsfläche löschen
    Public Sub Cls()

        ' The new bitmap is assigned before the old one is disposed, so picBox never holds a
        ' disposed image. All earlier drawing is discarded and only the border is redrawn.
        Dim oldPicture As Bitmap = Picture
        Picture = New Bitmap(Me.picBox.Width, Me.picBox.Height)
        Me.picBox.Image = Picture
        If oldPicture IsNot Nothing Then oldPicture.Dispose()
        Me.DrawBorder()

    End Sub

    'Den Rahmen darstellen
    Private Sub DrawBorder()

        If Me._BorderWidth > 0 Then
            ' The rectangle spans Wmin,Hmin to Wmax,Hmax. For a 201 by 101 box that is 0,0 with
            ' size 200 by 100, so a 1-pixel pen lands on the outermost rows and columns.
            Dim myRectangle As New Rectangle(New Point(Me.Wmin, Me.Hmin), New Size(Me.DeltaW, Me.DeltaH))
            Dim myPen As New Pen(_BorderColor, _BorderWidth)
            _G = Graphics.FromImage(Picture)
            _G.DrawRectangle(myPen, myRectangle)
            myPen.Dispose()
            _G.Dispose()
        End If

    End Sub


    ' Die sichtbaren y-Werte können unabhängig von den sichtbaren x--Werten angepasst werden

    Public Sub ScaleXY(ByVal Xmin As Single, ByVal Xmax As Single, ByVal Ymin As Single, ByVal Ymax As Single)

        ' A reversed or empty range is ignored for that axis and the previous one kept, so DeltaX
        ' and DeltaY stay positive.
        If Xmin < Xmax Then
            _Xmin = Xmin
            _Xmax = Xmax
        End If
        If Ymin < Ymax Then
            _Ymin = Ymin
            _Ymax = Ymax
        End If
        ' Only the factors change. Shapes already drawn are not rescaled, so call Cls and redraw.
        NewScale(ScalingMode.User)

    End Sub

    ' Darstellung einer Linie (normal oder rechtwinklig) durch Aufruf von LineEx
    Public Sub Line(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, _
                    Optional ByVal Colorname As String = "", Optional ByVal LineWidth As Integer = -1)

        ' Neither rectangle flag is set, so LineEx takes its straight-line branch.
        Me.LineEx(X1, Y1, X2, Y2, False, False, Colorname, LineWidth, "")

    End Sub

    ' Darstellung eines Quadrates durch Aufruf von LineEX
    Public Sub Block(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, _
              Optional ByVal RectFill As Boolean = False, Optional ByVal LineColorname As String = "", _
              Optional ByVal LineWidth As Integer = -1, Optional ByVal FillColorname As String = "")

        ' The outline flag is always True here, and fill is optional.
        LineEx(X1, Y1, X2, Y2, RectFill, True, LineColorname, LineWidth, FillColorname)

    End Sub

    ' Darstellung einer Linie oder eines Rechteckes
    Public Sub LineEx(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, _
              Optional ByVal RectFill As Boolean = False, _
              Optional ByVal RectOutline As Boolean = False, _
              Optional ByVal LineColorname As String = "", Optional ByVal LineWidth As Integer = -1, _
              Optional ByVal FillColorname As String = "")


        Dim LineColor As Color = Me.GetDrawColor(LineColorname)
        Dim Linewidth1 As Integer = Me.GetLineWidth(LineWidth)
        Dim FillColor As Color = Me.GetFillColor(FillColorname)

        Dim Wx1, Hy1, Wx2, Hy2 As Integer

        ' CInt in the mappers rounds every corner to a whole pixel.
        Wx1 = Me.X2W(X1)
        Hy1 = Me.Y2H(Y1)
        Wx2 = Me.X2W(X2)
        Hy2 = Me.Y2H(Y2)

        ' Needs Picture to exist, which requires Cls to have run, as Load does.
        _G = Graphics.FromImage(Picture)

        If RectOutline Or RectFill Then

            Dim Wx, Hy, Wb, Hb As Integer

            ' Normalizes the corners so width and height are non-negative whichever corner comes
            ' first. Pixel corners 50,80 and 10,20 give origin 10,20 and size 40 by 60.
            Wb = Math.Abs(Wx2 - Wx1)
            Hb = Math.Abs(Hy2 - Hy1)

            Wx = IIf(Wx1 > Wx2, Wx2, Wx1)
            Hy = IIf(Hy1 > Hy2, Hy2, Hy1)
            Dim myRectangle As New Rectangle(Wx, Hy, Wb, Hb)

            If RectOutline Then
                Dim myPen As New Pen(LineColor, Linewidth1)
                _G.DrawRectangle(myPen, myRectangle)
                myPen.Dispose()
            End If
            ' Fill is painted after the outline, so it covers the inner half of a wide outline.
            If RectFill Then
                Dim mySolidBrush As New SolidBrush(FillColor)
                _G.FillRectangle(mySolidBrush, myRectangle)
                mySolidBrush.Dispose()
            End If

        Else

            Dim myPen As New Pen(LineColor, Linewidth1)

            _G.DrawLine(myPen, New PointF(Wx1, Hy1), New PointF(Wx2, Hy2))
            myPen.Dispose()

        End If
        _G.Dispose()

    End Sub

    ' Darstellung eines Kreises
    Public Sub Circle(ByVal CenterX As Single, ByVal CenterY As Single, ByVal Radius As Single, _
              Optional ByVal CircleFill As Boolean = False, _
              Optional ByVal LineColorname As String = "", Optional ByVal LineWidth As Integer = -1, _
              Optional ByVal FillColorname As String = "")

        ' The Y radius in user units is Radius * FX2W / FY2H, so both radii cover the same number
        ' of pixels and the circle stays round on a control that is not square.
        Ellipse(CenterX, CenterY, Radius, Radius * FX2W / FY2H, CircleFill, LineColorname, LineWidth, FillColorname)
        Dim Seitenverh As Double = Me.ClientSize.Height / Me.ClientSize.Width

    End Sub

    ' Darstellung einer Ellipse
    Public Sub Ellipse(ByVal CenterX As Single, ByVal CenterY As Single, ByVal RadiusX As Single, ByVal RadiusY As Single, _
              Optional ByVal EllipseFill As Boolean = False, _
              Optional ByVal LineColorname As String = "", Optional ByVal LineWidth As Integer = -1, _
              Optional ByVal FillColorname As String = "")


        Dim LineColor As Color = Me.GetDrawColor(LineColorname)
        Dim Linewidth1 As Integer = Me.GetLineWidth(LineWidth)
        Dim FillColor As Color = Me.GetFillColor(FillColorname)

        Dim W, H, Rx, Ry As Single
        W = Me.X2W(CenterX)
        H = Me.Y2H(CenterY)

        ' Each radius becomes pixels as the distance between the mapped centre and the mapped
        ' centre plus radius. Abs removes the sign that Y's flip introduces: FY2H 2 and RadiusY 10
        ' map to -20, giving Ry 20.
        Rx = Math.Abs(Me.X2W(CenterX + RadiusX) - W)
        Ry = Math.Abs(Me.Y2H(CenterY + RadiusY) - H)

        _G = Graphics.FromImage(Picture)

        ' Das umgebene Recheck bestimmen
        Dim RectX, RectY, RectW, RectH As Single
        ' Die relativen Koordinaten des umgebenden Rechteckes bestimmen
        RectW = Rx
        RectH = Ry
        ' Die absoluten Koordinaten der oberen linken Ecke des 
        ' umgebenden Rechteckes bestimmen
        RectX = W - RectW
        ' Top-left of the bounding box. A centre pixel at 100,50 with Rx 20 and Ry 10 gives a
        ' rectangle at 80,40 of size 40 by 20.
        RectY = H - RectH
        ' Den Rahmen um die Ellipse bestimmen
        Dim myRectangle As New Rectangle(CInt(RectX), CInt(RectY), CInt(2 * RectW), CInt(2 * RectH))

        ' einen Stift erzeugen
        Dim myPen As New Pen(LineColor, Linewidth1)
        ' die Ellipse zeichnen
        _G.DrawArc(myPen, myRectangle, 0, 360)
        myPen.Dispose()

        ' eine Ellipse ausfüllen
        If EllipseFill Then
            ' einen Pinsel erzeugen
            Dim mySolidBrush As New SolidBrush(FillColor)
            ' The outline is always drawn before this, so the fill covers its inner half.
            _G.FillEllipse(mySolidBrush, myRectangle)
            mySolidBrush.Dispose()
        End If

        _G.Dispose()

    End Sub

    ' Ermitteln der Linienbreite
    Private Function GetLineWidth(ByVal LineWidth As Integer) As Integer
        ' Widths 1 to 49 are used as given, while 0, negatives such as the -1 default, and 50 or
        ' more fall back to _LineWidth.
        If LineWidth > 0 And LineWidth < 50 Then
            Return LineWidth
        Else
            Return _LineWidth
        End If
    End Function

    ' Ermitteln der Füllfarbe
    Private Function GetFillColor(ByVal Colorname As String) As Color
        ' An empty name selects the control's fill colour, and anything else is passed to
        ' Color.FromName.
        If Colorname <> "" Then
            Try
                Return Color.FromName(Colorname)
            Catch
                Return _FillColor
            End Try
        Else
            Return _FillColor
        End If
    End Function

    ' Ermitteln der Zeichenfarbe
    Private Function GetDrawColor(ByVal Colorname As String) As Color
        If Colorname <> "" Then
            Try
                Return Color.FromName(Colorname)
            Catch
                Return _LineColor
            End Try
        Else
            Return _LineColor
        End If
    End Function

    ' Umrechnen eines y-Wertes
    Private Function Y2H(ByVal Y As Single) As Integer
        ' Ymin maps to the bottom row Hmax and Ymax to Hmin. With Hmax 100, FY2H 1 and Ymin 0, Y
        ' 30 lands on row 70.
        Return CInt(Me.Hmax - Me.FY2H * (Y - Me.Ymin))
    End Function

    ' Umrechnen eines x-Wertes
    Private Function X2W(ByVal X As Single) As Integer
        ' Xmin maps to column Wmin and Xmax to Wmax. With Wmin 0, FX2W 2 and Xmin 0, X 25 lands on
        ' column 50.
        Return CInt(Me.Wmin + Me.FX2W * (X - Me._Xmin))
    End Function


#End Region

#Region "PRIVATE"

    ''' <summary>
    ''' All recomputes both pixel and user spans, Control only pixel spans after a resize, and User
    ''' only user spans after ScaleXY. The factors are recomputed in every mode.
    ''' </summary>
    Private Enum ScalingMode
        All = 0
        User
        Control
    End Enum

    Private Sub NewScale(ByVal Mode As ScalingMode)
        If Mode = ScalingMode.All Or Mode = ScalingMode.Control Then
            Me.picBox.Size = Me.Size
            cntWidth = Me.picBox.Width
            cntHeight = Me.picBox.Height
            Hmin = 0
            ' Last valid index, so DeltaH is the height minus one.
            Hmax = cntHeight - 1
            Wmin = 0
            Wmax = cntWidth - 1
            DeltaH = Hmax - Hmin
            DeltaW = Wmax - Wmin
        End If

        If Mode = ScalingMode.All Or Mode = ScalingMode.User Then
            DeltaX = _Xmax - _Xmin
            DeltaY = _Ymax - _Ymin
        End If

        ' Combines the spans just computed with those stored by earlier calls.
        FX2W = DeltaW / DeltaX
        FY2H = DeltaH / DeltaY

    End Sub

    Private Sub cntCCPicturebox_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        ' Reassigns the current bitmap on each paint, so picBox shows whatever Picture now holds,
        ' including a bitmap replaced by Cls.
        Me.picBox.Image = Picture
    End Sub

    Private Sub cntCCPicturebox_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        ' Only the pixel spans and factors follow the new size. Picture keeps its old dimensions
        ' until the next Cls, so later drawing is mapped for the new size onto the old bitmap.
        NewScale(ScalingMode.Control)
    End Sub

#End Region

End Class
End Namespace

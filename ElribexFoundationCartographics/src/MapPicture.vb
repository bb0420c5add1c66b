' Loads an image file as the original bitmap and keeps a separate working copy scaled to
' StartWidth pixels wide, with the aspect ratio kept. Load must succeed before
' ResetToStandardSize, since the reset reads OrigBMP's width. The reset also clears Rotation and
' IsMap and records the working copy's Size and its height-to-width Ratio.
Imports System.IO
Imports System.Drawing
Imports System.Drawing.Drawing2D

Public Class MapPicture
    Public ReadOnly StartWidth As Integer = 200
    Public Property Text As String = ""
    Public Property Filename As String = ""
    Public Property OrigBMP As Bitmap = Nothing
    Public Property BMP As Bitmap = Nothing
    Public Property Size As Size = Size.Empty
    Public Property IsLoaded As Boolean = False
    Public Property Rotation As Double = 0
    Public Property KeepRatio As Boolean = True
    Public Property Ratio As Double = 1

    Public Property WGS84Longitude As Double
    Public Property WGS84Latitude As Double
    Public Property IsSetWGS84 As Boolean = False

    Public Property TransparencyColor As Color = Color.FromKnownColor(KnownColor.White)
    Public Property ApplyTransparency As Boolean = True
    Public Property ApplyName As Boolean = True

    Public Property IsMap As Boolean = False
    Public Property OrigWidthInMeter As Double = 0


    Public Sub New()

    End Sub

    Public Sub New(Filename As String)
        Me.Filename = Filename
        Me.Load()
    End Sub

    Public Sub Load()
        ' A missing file changes nothing, and IsLoaded keeps its previous value.
        If File.Exists(Filename) Then
            Try
                OrigBMP = Image.FromFile(Filename)
                Call ResetToStandardSize()
                IsLoaded = True
            Catch
                IsLoaded = False
            End Try
        End If
    End Sub

    Public Sub ResetToStandardSize()
        Rotation = 0
        ' For example, an 800 by 600 original gives a factor of 0.25, a 200 by 150 copy and a
        ' Ratio of 0.75.
        Dim _ScaleFactor As Double = StartWidth / OrigBMP.Width
        BMP = GetScaledPicture(OrigBMP, _ScaleFactor, _ScaleFactor)
        Size = BMP.Size
        Ratio = Size.Height / Size.Width
        IsMap = False
    End Sub

    Private Function GetScaledPicture(Picture As Bitmap, WidthFactor As Double, HeightFactor As Double) As Bitmap
        ' A factor of zero or less, or a failed Bitmap creation, returns Nothing.
        If WidthFactor > 0 AndAlso HeightFactor > 0 Then
            Dim _NewPicture As Bitmap
            Dim _NewHeight As Integer
            Dim _NewWidth As Integer

            ' Rounding up means a positive factor on a non-empty picture never gives a zero-pixel
            ' side.
            _NewHeight = CInt(Math.Ceiling(HeightFactor * Picture.Height))
            _NewWidth = CInt(Math.Ceiling(WidthFactor * Picture.Width))

            Try
                _NewPicture = New Bitmap(_NewWidth, _NewHeight)
                Using _G As Graphics = Graphics.FromImage(_NewPicture)
                    _G.DrawImage(Picture, 0, 0, _NewWidth, _NewHeight)
                End Using
                GetScaledPicture = _NewPicture
            Catch
                GetScaledPicture = Nothing
            End Try
        Else
            GetScaledPicture = Nothing
        End If
    End Function

End Class

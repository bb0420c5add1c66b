Namespace Elribex.Foundation.Controls
''' <summary>
''' Measures text for one font on a private bitmap-backed Graphics. The quad width and height are
''' measured once and then cached.
''' </summary>
Public Class UHD4KTools

#Region "Member"

    Private BMP As Bitmap = New Bitmap(2000, 100)
    Private G As Graphics = Graphics.FromImage(BMP)
    Private _Font As Font = Nothing

    Private _QuadHeight As Single = 0
    Private _QuadWidth As Single = 0

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Constructor with Parameter  Font
    ''' </summary>
    ''' <param name="Font">Schriftart</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Font As Font)

        If Font Is Nothing Then
            ' A null font is rejected here, so Font is never Nothing afterwards.
            Throw New InvalidCastException
        End If

        ' Display units make every measurement below share the same unit as the display.
        G.PageUnit = GraphicsUnit.Display
        _Font = Font

    End Sub

#End Region

#Region "Font Values"

    ''' <summary>
    ''' QuadWidth for a monospaced font
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property QuadWidth As Single
        Get
            ' Zero marks "not yet measured". The font cannot change after construction, so the
            ' cached value stays valid.
            If _QuadWidth = 0 Then
                _QuadWidth = G.MeasureString("―", Font).Width

            End If
            Return _QuadWidth
        End Get
    End Property

    ''' <summary>
    ''' QuadHeight for a monospaced font
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property QuadHeight As Single
        Get
            If _QuadHeight = 0 Then
                _QuadHeight = G.MeasureString("‖Ä", Font).Height
            End If
            Return _QuadHeight
        End Get
    End Property
    ''' <summary>
    ''' SizeF of the Quad
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Quad As SizeF
        Get
            Return New SizeF(QuadWidth, QuadHeight)
        End Get
    End Property

    ''' <summary>
    ''' TextSize of the Font
    ''' </summary>
    ''' <remarks></remarks>
    Public Function TextSize(ByVal Text As String) As Size
        Dim x = G.MeasureString(Text, Font)
        ' Both sides are rounded up. A measured 12.2 x 15.1 becomes 13 x 16.
        Return New Size(CInt(Math.Ceiling(x.Width)), CInt(Math.Ceiling(x.Height)))
    End Function

    ''' <summary>
    ''' TextLength for the Font in Pixel
    ''' </summary>
    ''' <remarks></remarks>
    Public Function TextLength(ByVal Text As String) As Single
        Dim x = G.MeasureString(Text, Font)
        Return x.Width
    End Function

    ''' <summary>
    ''' TextSize based on the Quats
    ''' </summary>
    ''' <remarks></remarks>
    Public Function QuadSize(ByVal Text As String) As SizeF
        ' Text is not used. The result is always one quad.
        Return New SizeF(QuadWidth, QuadHeight)
    End Function

    ''' <summary>
    ''' get the size of the Reservation
    ''' </summary>
    ''' <param name="NumberOfCharacter">an integer value</param>
    ''' <remarks></remarks>
    Public Function GetLengthReservation(ByVal NumberOfCharacter As Integer) As Single
        ' For 10 characters and a quad width of 8.5, this returns 85.
        Return NumberOfCharacter * Me.QuadWidth
    End Function

#End Region

#Region "Property"

    ''' <summary>
    ''' the assigned Font
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property Font As Font
        Get
            Return _Font
        End Get
    End Property

#End Region

End Class
End Namespace

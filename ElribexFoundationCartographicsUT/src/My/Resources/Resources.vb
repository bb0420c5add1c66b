Namespace My.Resources
    ''' <summary>
    ''' The idle-tile bitmaps of the part. The pictures themselves are not at hand; each one is the
    ''' blank 16×16 placeholder embedded as blank16.png.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        Private Function GetPlaceholder() As Global.System.Drawing.Bitmap
            Using s As Global.System.IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream("Elribex.Foundation.Cartographics.UTMPeanoMap.blank16.png")
                Return New Global.System.Drawing.Bitmap(New Global.System.Drawing.Bitmap(s))
            End Using
        End Function
        Friend ReadOnly Property BW256() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property BW256SW() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
    End Module
End Namespace

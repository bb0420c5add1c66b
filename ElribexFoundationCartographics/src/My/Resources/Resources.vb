Namespace My.Resources
    ''' <summary>
    ''' The marker bitmaps of the part. The pictures themselves are not at hand; each one is the blank
    ''' 16×16 placeholder embedded as blank16.png.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources
        ''' <summary>
        ''' Each call opens the stream again and builds a new Bitmap, so two reads of the same
        ''' property give two separate objects. If the resource name is not found in the assembly,
        ''' the stream is Nothing and the Bitmap constructor throws.
        ''' </summary>
        Private Function GetPlaceholder() As Global.System.Drawing.Bitmap
            Using s As Global.System.IO.Stream = GetType(Resources).Assembly.GetManifestResourceStream("Elribex.Foundation.Cartographics.blank16.png")
                ' The bitmap read from the stream is copied into a second one, because GDI+ needs
                ' the source stream to stay open for the life of a bitmap built from it, and Using
                ' closes the stream on return.
                Return New Global.System.Drawing.Bitmap(New Global.System.Drawing.Bitmap(s))
            End Using
        End Function
        ''' <summary>
        ''' SetMarkerBitmap derives Offset from these sizes. A 16×16 bitmap anchored Center gives an
        ''' Offset of (-8,-8).
        ''' </summary>
        Friend ReadOnly Property ABP() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property MarkerCircleRed_S() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property MarkerSquareBlue_S() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property Marker_Circle_YellowToBlack16() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        ''' <summary>
        ''' Flagge_gross uses this bitmap and is anchored North, so for 16×16 its Offset is
        ''' (-8,-16).
        ''' </summary>
        Friend ReadOnly Property Marker_L() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property Marker_S() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        ''' <summary>
        ''' SetMarkerBitmap also uses this bitmap as the fallback for any MarkerBMP value it does
        ''' not list.
        ''' </summary>
        Friend ReadOnly Property Marker_none() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property Mircrophon() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property ReceiverPoint_S() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property SBP() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property Source() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
        Friend ReadOnly Property SourcePoint_S() As Global.System.Drawing.Bitmap
            Get
                Return GetPlaceholder()
            End Get
        End Property
    End Module
End Namespace

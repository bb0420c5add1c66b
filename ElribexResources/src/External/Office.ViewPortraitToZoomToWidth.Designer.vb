Option Strict On
Option Explicit On


Namespace External
    
    Partial Public Class Office
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property View_Portrait_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("View_Portrait_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewBack() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewBack", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewBottom() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewBottom", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewChangesetDetails_13274() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewChangesetDetails_13274", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewCode_Markup__6279() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewCode_Markup__6279", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewDesigner_6280() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewDesigner_6280", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewFront() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewFront", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewinBrowser_6294() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewinBrowser_6294", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewLeft() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewLeft", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewRight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewRight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property Views_7953() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Views_7953", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewTop() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewTop", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ViewUMLModelExplorer_12916() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ViewUMLModelExplorer_12916", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property VisibleBorders_319() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("VisibleBorders_319", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property webpi() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("webpi", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property WireframeView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WireframeView", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property WordWrap_6774() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WordWrap_6774", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property WorldLocal() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WorldLocal", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property WritetoDatabase_9889() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WritetoDatabase_9889", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property X_WorldFile_vrml_etc__460() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("X_WorldFile_vrml_etc__460", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property XrayView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XrayView", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '</summary>
        Public Shared ReadOnly Property XSLTTransformfile_829() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("XSLTTransformfile_829", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property XSLTTransformfile_829_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XSLTTransformfile_829_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property XSLTTransformfile_829_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("XSLTTransformfile_829_32x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property Zoom_5442() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Zoom_5442", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomControlLock_9702() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomControlLock_9702", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomControlToggle_9701() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomControlToggle_9701", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomOut_12927() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomOut_12927", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomOut_15x15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomOut_15x15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomOutButton_17x17() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomOutButton_17x17", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomToFit() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomToFit", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Drawing.Bitmap.
        '</summary>
        Public Shared ReadOnly Property ZoomToWidth() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ZoomToWidth", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  Pictures of part 009 (blank placeholders: the original pictures are not in the repository).
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Elribex.Foundation.Controls.COne.Cartographics.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = Value
            End Set
        End Property

        Friend ReadOnly Property adler20() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("adler20", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Marker_L() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Marker_L", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Delete_L() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Delete_L", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MoveUp_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveUp_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MoveDown_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MoveDown_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CopyToClipboad_L() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CopyToClipboad_L", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property File_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("File_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Folder_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Help_S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Help_S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property World_L() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("World_L", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

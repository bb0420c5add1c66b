Option Strict On
Option Explicit On

Namespace ShoMo
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class Images
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '<summary>
        '  Returns the cached ResourceManager instance used by this class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Images", GetType(Images).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '<summary>
        '  Overrides the current thread's CurrentUICulture property for all
        '  resource lookups using this strongly typed resource class.
        '</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Anschlag() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Anschlag", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property AustauschDateiWiederherstellen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("AustauschDateiWiederherstellen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property CmetWert() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CmetWert", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property CompassSimple() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CompassSimple", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Eigenschaften() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Eigenschaften", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Emissionssituation() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Emissionssituation", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property PROPPERDateien() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("PROPPERDateien", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property RangeTypeA() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RangeTypeA", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property RangeTypeC() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RangeTypeC", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property RangeTypeD() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RangeTypeD", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property RangeTypeN() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("RangeTypeN", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Schiessstand() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Schiessstand", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property StOSchAnl() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("StOSchAnl", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property StOUebPl() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("StOUebPl", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property SVGExample1() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SVGExample1", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property SVGExample1zip() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("SVGExample1zip", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Vergleich() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Vergleich", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '<summary>
        '  Looks up a localized resource of type System.Byte[].
        '</summary>
        Public Shared ReadOnly Property Werkzeug() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Werkzeug", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
    End Class
End Namespace

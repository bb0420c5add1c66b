Option Strict On
Option Explicit On


Namespace External
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Class SYVORAIcons
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Gibt die zwischengespeicherte ResourceManager-Instanz zurück, die von dieser Klasse verwendet wird.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SYVORAIcons", GetType(SYVORAIcons).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Überschreibt die CurrentUICulture-Eigenschaft des aktuellen Threads für alle
        '''  Ressourcenzuordnungen, die diese stark typisierte Ressourcenklasse verwenden.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property CloseEditor() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseEditor", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property CoffeeCup() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("CoffeeCup", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Clone ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Clone() As String
            Get
                Return ResourceManager.GetString("dia_mon_Clone", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Close ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Close() As String
            Get
                Return ResourceManager.GetString("dia_mon_Close", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_CoffeeCup ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_CoffeeCup() As String
            Get
                Return ResourceManager.GetString("dia_mon_CoffeeCup", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_CopyPNGToClipboard ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_CopyPNGToClipboard() As String
            Get
                Return ResourceManager.GetString("dia_mon_CopyPNGToClipboard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_CopyXMLToClipboard ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_CopyXMLToClipboard() As String
            Get
                Return ResourceManager.GetString("dia_mon_CopyXMLToClipboard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_EditorOpen ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_EditorOpen() As String
            Get
                Return ResourceManager.GetString("dia_mon_EditorOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Form ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Form() As String
            Get
                Return ResourceManager.GetString("dia_mon_Form", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_IconEditor ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_IconEditor() As String
            Get
                Return ResourceManager.GetString("dia_mon_IconEditor", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_InsertXMLFromClipboard ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_InsertXMLFromClipboard() As String
            Get
                Return ResourceManager.GetString("dia_mon_InsertXMLFromClipboard", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_LoadIcon ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_LoadIcon() As String
            Get
                Return ResourceManager.GetString("dia_mon_LoadIcon", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_LoadIconFromZip ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_LoadIconFromZip() As String
            Get
                Return ResourceManager.GetString("dia_mon_LoadIconFromZip", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_MenuOpen ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_MenuOpen() As String
            Get
                Return ResourceManager.GetString("dia_mon_MenuOpen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_New ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_New() As String
            Get
                Return ResourceManager.GetString("dia_mon_New", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Reset ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Reset() As String
            Get
                Return ResourceManager.GetString("dia_mon_Reset", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Resourcen ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Resourcen() As String
            Get
                Return ResourceManager.GetString("dia_mon_Resourcen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_SaveAllIconSize ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_SaveAllIconSize() As String
            Get
                Return ResourceManager.GetString("dia_mon_SaveAllIconSize", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_SaveAsImage ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_SaveAsImage() As String
            Get
                Return ResourceManager.GetString("dia_mon_SaveAsImage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_SaveAsXML ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_SaveAsXML() As String
            Get
                Return ResourceManager.GetString("dia_mon_SaveAsXML", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_SelectOneOfARow ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_SelectOneOfARow() As String
            Get
                Return ResourceManager.GetString("dia_mon_SelectOneOfARow", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Shapes ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Shapes() As String
            Get
                Return ResourceManager.GetString("dia_mon_Shapes", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_Symbol ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_Symbol() As String
            Get
                Return ResourceManager.GetString("dia_mon_Symbol", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die dia_mon_ToTrash ähnelt.
        '''</summary>
        Public Shared ReadOnly Property dia_mon_ToTrash() As String
            Get
                Return ResourceManager.GetString("dia_mon_ToTrash", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property EarListening() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("EarListening", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property IconEditorAllPNG() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IconEditorAllPNG", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property IconEditorAllZipped() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("IconEditorAllZipped", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property OpenEditor() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenEditor", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property OpenMenü() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("OpenMenü", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property Reset() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Reset", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Ressource vom Typ System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property Resourcen() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("Resourcen", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die shomo_Listen ähnelt.
        '''</summary>
        Public Shared ReadOnly Property shomo_Listen() As String
            Get
                Return ResourceManager.GetString("shomo_Listen", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die wet_mon_Temperatur ähnelt.
        '''</summary>
        Public Shared ReadOnly Property wet_mon_Temperatur() As String
            Get
                Return ResourceManager.GetString("wet_mon_Temperatur", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die wet_mon_Temperaturprofil ähnelt.
        '''</summary>
        Public Shared ReadOnly Property wet_mon_Temperaturprofil() As String
            Get
                Return ResourceManager.GetString("wet_mon_Temperaturprofil", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die wet_mon_Wind ähnelt.
        '''</summary>
        Public Shared ReadOnly Property wet_mon_Wind() As String
            Get
                Return ResourceManager.GetString("wet_mon_Wind", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Sucht eine lokalisierte Zeichenfolge, die wet_mon_Windprofil ähnelt.
        '''</summary>
        Public Shared ReadOnly Property wet_mon_Windprofil() As String
            Get
                Return ResourceManager.GetString("wet_mon_Windprofil", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

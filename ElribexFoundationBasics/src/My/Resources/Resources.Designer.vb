Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "15.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Amperage.
        '''</summary>
        Public ReadOnly Property Amperage() As String
            Get
                Return ResourceManager.GetString("Amperage", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Angle.
        '''</summary>
        Public ReadOnly Property Angle() As String
            Get
                Return ResourceManager.GetString("Angle", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Density.
        '''</summary>
        Public ReadOnly Property Density() As String
            Get
                Return ResourceManager.GetString("Density", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Description.
        '''</summary>
        Public ReadOnly Property Description() As String
            Get
                Return ResourceManager.GetString("Description", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Confirm selection?.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_AcceptSelectionQuestion() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_AcceptSelectionQuestion", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Confirm selection?.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_AcceptSelectionWarning() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_AcceptSelectionWarning", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Reset.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btBBReset_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btBBReset_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Set.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btBBSet_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btBBSet_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Clear.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btClear_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btClear_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Incur.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btIncur_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btIncur_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Preview.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btPreview_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btPreview_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Browse....
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btSelectSourceFolder_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btSelectSourceFolder_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btStart_cancel_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btStart_cancel_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Start.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_btStart_start_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_btStart_start_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Chart ID:.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblChart_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblChart_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to LL.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblLL_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblLL_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Set name:.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblMapSetName_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblMapSetName_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Please wait....
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblPleaseWait() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblPleaseWait", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Precision:.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblPrecision_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblPrecision_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to UR.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_lblUR_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_lblUR_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Selection:.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_Selection_Text() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_Selection_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to in source folder.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_SourceFolderContainsNoCharts() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_SourceFolderContainsNoCharts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No charts of right zone found.
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_SourceFolderContainsNoUsableCharts() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_SourceFolderContainsNoUsableCharts", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to No zone could be detected within chart..
        '''</summary>
        Public ReadOnly Property Dialogs_Cartographer_ZoneError() As String
            Get
                Return ResourceManager.GetString("Dialogs_Cartographer_ZoneError", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Energy.
        '''</summary>
        Public ReadOnly Property Energy() As String
            Get
                Return ResourceManager.GetString("Energy", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Exposure.
        '''</summary>
        Public ReadOnly Property Exposure() As String
            Get
                Return ResourceManager.GetString("Exposure", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Force.
        '''</summary>
        Public ReadOnly Property Force() As String
            Get
                Return ResourceManager.GetString("Force", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Frequency.
        '''</summary>
        Public ReadOnly Property Frequency() As String
            Get
                Return ResourceManager.GetString("Frequency", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Language.
        '''</summary>
        Public ReadOnly Property Language() As String
            Get
                Return ResourceManager.GetString("Language", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Length.
        '''</summary>
        Public ReadOnly Property Length() As String
            Get
                Return ResourceManager.GetString("Length", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Luminosity.
        '''</summary>
        Public ReadOnly Property Luminosity() As String
            Get
                Return ResourceManager.GetString("Luminosity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Mass.
        '''</summary>
        Public ReadOnly Property Mass() As String
            Get
                Return ResourceManager.GetString("Mass", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Molarity.
        '''</summary>
        Public ReadOnly Property Molarity() As String
            Get
                Return ResourceManager.GetString("Molarity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Name.
        '''</summary>
        Public ReadOnly Property Name() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Number.
        '''</summary>
        Public ReadOnly Property Number() As String
            Get
                Return ResourceManager.GetString("Number", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Orientation.
        '''</summary>
        Public ReadOnly Property Orientation() As String
            Get
                Return ResourceManager.GetString("Orientation", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Percent.
        '''</summary>
        Public ReadOnly Property Percent() As String
            Get
                Return ResourceManager.GetString("Percent", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Power.
        '''</summary>
        Public ReadOnly Property Power() As String
            Get
                Return ResourceManager.GetString("Power", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Pressure.
        '''</summary>
        Public ReadOnly Property Pressure() As String
            Get
                Return ResourceManager.GetString("Pressure", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Remark.
        '''</summary>
        Public ReadOnly Property Remark() As String
            Get
                Return ResourceManager.GetString("Remark", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Source.
        '''</summary>
        Public ReadOnly Property Source() As String
            Get
                Return ResourceManager.GetString("Source", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Target.
        '''</summary>
        Public ReadOnly Property Target() As String
            Get
                Return ResourceManager.GetString("Target", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Temperature.
        '''</summary>
        Public ReadOnly Property Temperature() As String
            Get
                Return ResourceManager.GetString("Temperature", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Time.
        '''</summary>
        Public ReadOnly Property Time() As String
            Get
                Return ResourceManager.GetString("Time", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Start.
        '''</summary>
        Public ReadOnly Property ValidFrom() As String
            Get
                Return ResourceManager.GetString("ValidFrom", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to End.
        '''</summary>
        Public ReadOnly Property ValidTo() As String
            Get
                Return ResourceManager.GetString("ValidTo", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Value.
        '''</summary>
        Public ReadOnly Property Value() As String
            Get
                Return ResourceManager.GetString("Value", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Velocity.
        '''</summary>
        Public ReadOnly Property Velocity() As String
            Get
                Return ResourceManager.GetString("Velocity", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Width.
        '''</summary>
        Public ReadOnly Property Width() As String
            Get
                Return ResourceManager.GetString("Width", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

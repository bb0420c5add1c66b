Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        ''' <summary>
        ''' Index of the tile map provider (MapProvider enum, same order as the provider combo boxes).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property GMapProvider() As Integer
            Get
                Return CType(Me("GMapProvider"), Integer)
            End Get
            Set
                Me("GMapProvider") = Value
            End Set
        End Property

        ''' <summary>
        ''' Position of the north arrow on the OSM background map (index of the option group).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property NortArrowPosition() As Integer
            Get
                Return CType(Me("NortArrowPosition"), Integer)
            End Get
            Set
                Me("NortArrowPosition") = Value
            End Set
        End Property

        ''' <summary>
        ''' Lower-left latitude of the OSM map extent in degrees (WGS84).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("50.75")>
        Public Property OSMMapLatitudeLL() As Double
            Get
                Return CType(Me("OSMMapLatitudeLL"), Double)
            End Get
            Set
                Me("OSMMapLatitudeLL") = Value
            End Set
        End Property

        ''' <summary>
        ''' Lower-left longitude of the OSM map extent in degrees (WGS84).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("6.05")>
        Public Property OSMMapLongitudeLL() As Double
            Get
                Return CType(Me("OSMMapLongitudeLL"), Double)
            End Get
            Set
                Me("OSMMapLongitudeLL") = Value
            End Set
        End Property

        ''' <summary>
        ''' Upper-right latitude of the OSM map extent in degrees (WGS84).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("50.85")>
        Public Property OSMMapLatitudeUR() As Double
            Get
                Return CType(Me("OSMMapLatitudeUR"), Double)
            End Get
            Set
                Me("OSMMapLatitudeUR") = Value
            End Set
        End Property

        ''' <summary>
        ''' Upper-right longitude of the OSM map extent in degrees (WGS84).
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("6.2")>
        Public Property OSMMapLongitudeUR() As Double
            Get
                Return CType(Me("OSMMapLongitudeUR"), Double)
            End Get
            Set
                Me("OSMMapLongitudeUR") = Value
            End Set
        End Property

        ''' <summary>
        ''' File or folder of the OSM vector map.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property OSMMapSource() As String
            Get
                Return CType(Me("OSMMapSource"), String)
            End Get
            Set
                Me("OSMMapSource") = Value
            End Set
        End Property

        ''' <summary>
        ''' Folder last used for *.PointList files.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property PointListFolder() As String
            Get
                Return CType(Me("PointListFolder"), String)
            End Get
            Set
                Me("PointListFolder") = Value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.Elribex.Foundation.Controls.COne.Cartographics.My.MySettings
            Get
                Return Global.Elribex.Foundation.Controls.COne.Cartographics.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace

Namespace External
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    Partial Public Class Office
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoWebTest_13126() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoWebTest_13126", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Byte[].
        '''</summary>
        Public Shared ReadOnly Property gps_navigation_pin_search_find_location_locate_icon_icons_com_59900() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("gps_navigation_pin_search_find_location_locate_icon_icons_com_59900", resourceCulture)
                Return CType(obj,Byte())
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GridDark() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridDark", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GridDark_epx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridDark_epx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GridLight() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridLight", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GridLight_epx() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GridLight_epx", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property GroupBy_284() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupBy_284", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GroupBy_284_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupBy_284_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GroupBy_2841() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupBy_2841", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GroupByAccess_6752() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupByAccess_6752", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GroupByType_5544() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GroupByType_5544", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Help_6522() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Help_6522", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property HideMember_6755() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HideMember_6755", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property HierarchyTracking_13282() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HierarchyTracking_13282", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property HighContrast() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HighContrast", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property History_13251() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("History_13251", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property History_13251_inverse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("History_13251_inverse", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Home_5699() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Home_5699", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property HPCPerformanceSessionWizard_12970() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HPCPerformanceSessionWizard_12970", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Icons_7951() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Icons_7951", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_EDIT_BALANCE_BRACES() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_EDIT_BALANCE_BRACES", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_FILE_PAGE_SETUP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_FILE_PAGE_SETUP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_HIGHLIGHTCOLOR_DROPDOWN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_HIGHLIGHTCOLOR_DROPDOWN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_HIGHLIGHTCOLOR_DROPDOWN_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_HIGHLIGHTCOLOR_DROPDOWN_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_IMAGE_REVERSE() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_IMAGE_REVERSE", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_IMAGE_ROTATE_LEFT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_IMAGE_ROTATE_LEFT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_IMAGE_ROTATE_RIGHT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_IMAGE_ROTATE_RIGHT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_SITE_PUBLISH_ALL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_SITE_PUBLISH_ALL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_TABLE_FILLDOWN() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_TABLE_FILLDOWN", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_TABLE_FILLLEFT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_TABLE_FILLLEFT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_TABLE_FILLRIGHT() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_TABLE_FILLRIGHT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ID_TOOLS_SPELLING() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ID_TOOLS_SPELLING", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IgnoreTrimWhiteSpace() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IgnoreTrimWhiteSpace", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ImmediateWindow_2644() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImmediateWindow_2644", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ImplementInterface_5540() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImplementInterface_5540", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Importfilter_10559() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Importfilter_10559", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ImportOrLoad_8600() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ImportOrLoad_8600", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Indent_11692() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Indent_11692", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Indent_11692_exp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Indent_11692_exp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Indent_6495() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Indent_6495", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Inline() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Inline", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property InsertColumn_5626() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertColumn_5626", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property InsertExpansionOrSurroundWith_6785() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertExpansionOrSurroundWith_6785", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property InsertMark_12990() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("InsertMark_12990", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property IntelliTrace() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("IntelliTrace", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IntelliTrace_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IntelliTrace_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IntelliTrace_256x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IntelliTrace_256x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IntelliTrace_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IntelliTrace_32x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IntelliTrace_48x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IntelliTrace_48x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Intellitrace_stepback() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Intellitrace_stepback", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Intellitrace_stepinto() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Intellitrace_stepinto", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Intellitrace_stepout() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Intellitrace_stepout", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Intellitrace_stepover() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Intellitrace_stepover", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Interface_8336() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Interface_8336", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property irregularselection() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("irregularselection", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property IrregularSelectionTool_201() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("IrregularSelectionTool_201", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Italic_11693() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Italic_11693", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Italic_11693_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Italic_11693_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Justify_11694() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Justify_11694", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Large_224() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Large_224", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Large_229() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Large_229", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Large_243() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Large_243", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LargeCircle_231() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LargeCircle_231", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LargeLeftDiagonal_235() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LargeLeftDiagonal_235", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Larger_225() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Larger_225", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Larger_230() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Larger_230", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LargeRightDiagonal_238() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LargeRightDiagonal_238", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Launch_7018() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Launch_7018", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property LaunchConditionsEditor_259() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LaunchConditionsEditor_259", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LaunchConditionsEditor_2591() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LaunchConditionsEditor_2591", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LaunchInstrumentationTargetBinary_8881() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LaunchInstrumentationTargetBinary_8881", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LaunchSamplingTarget_8880() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LaunchSamplingTarget_8880", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property LayerDiagramfile_layerdiagram_13450() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("LayerDiagramfile_layerdiagram_13450", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LayerDiagramfile_layerdiagram_13450_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LayerDiagramfile_layerdiagram_13450_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LayerDiagramfile_layerdiagram_13450_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LayerDiagramfile_layerdiagram_13450_32x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LeftJustify_11695() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LeftJustify_11695", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LeftSideOnly() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LeftSideOnly", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Legend() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Legend", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Legend_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Legend_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LineControl_10293() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LineControl_10293", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LineControl_10293_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LineControl_10293_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LineSeries_12630() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LineSeries_12630", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Link_5762() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Link_5762", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ListMembers_2407() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ListMembers_2407", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LoadProfilenode_8711() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LoadProfilenode_8711", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LocalsWindow_6562() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LocalsWindow_6562", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LocateAllControls() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LocateAllControls", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LocateControl() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LocateControl", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property lock_15x15() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("lock_15x15", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Lock_columnheader__8765_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lock_columnheader__8765_12x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Lock_columnheader__8765_8x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lock_columnheader__8765_8x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Lock_Y_Axis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lock_Y_Axis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Lock_Z_Axis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Lock_Z_Axis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property LockXAxis() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("LockXAxis", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property MacroExplorer_13110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MacroExplorer_13110", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ManageCounterSets_8769() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ManageCounterSets_8769", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ManyThreadsStopped_11895() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ManyThreadsStopped_11895", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ManyThreadsStopped_11895_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ManyThreadsStopped_11895_32x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property Measure() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Measure", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Measure1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Measure1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Medium_223() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Medium_223", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Medium_228_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Medium_228_16x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Medium_228_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Medium_228_32x", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Medium_242() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Medium_242", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property MediumCircle_232() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MediumCircle_232", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property MediumLeftDiagonal_236() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MediumLeftDiagonal_236", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace

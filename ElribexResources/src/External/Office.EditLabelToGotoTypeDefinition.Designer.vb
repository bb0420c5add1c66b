Namespace External

    Partial Public Class Office

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EditLabel_13239() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditLabel_13239", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EditLink_9941() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditLink_9941", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EditRelation_310() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRelation_310", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EditTitleString_357() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditTitleString_357", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property EllipseElement_10707() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("EllipseElement_10707", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EllipseElement_107071() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EllipseElement_107071", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EncapsulateField_6787() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EncapsulateField_6787", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property Enumeration_8335() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Enumeration_8335", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Enumeration_83351() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Enumeration_83351", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property EraseTool_203() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EraseTool_203", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Execute_10024() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Execute_10024", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Executequery_9958() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Executequery_9958", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Expand() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Expand", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Expand_11x11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Expand_11x11", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExpanderElement_10708() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExpanderElement_10708", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Exportfilter_10563() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Exportfilter_10563", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExportReportData_10565() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExportReportData_10565", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExportTestRunResults_8602() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExportTestRunResults_8602", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExporttoScript_9881() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExporttoScript_9881", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix_OSReg() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix_OSReg", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix_OSReg_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix_OSReg_16x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix_OSReg_256x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix_OSReg_256x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix_OSReg_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix_OSReg_32x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsix_OSReg_48x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsix_OSReg_48x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsixproject() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsixproject", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsixproject_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsixproject_16x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtensionManager_vsixproject_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtensionManager_vsixproject_32x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtractInterface_6778() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtractInterface_6778", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ExtractMethod_6786() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ExtractMethod_6786", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property F1Help_7644() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("F1Help_7644", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Favorites_9002() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Favorites_9002", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property filedownload() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("filedownload", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FileDownload1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileDownload1", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FileFromWeb_6281() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileFromWeb_6281", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Files_7954() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Files_7954", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FileUpload_6026() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileUpload_6026", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FileUpload_6026_inverse() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FileUpload_6026_inverse", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilledEllipseTool_220() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilledEllipseTool_220", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilledRectangleTool_214() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilledRectangleTool_214", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilledRoundedRectangleTool_217() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilledRoundedRectangleTool_217", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property FillTool_204() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("FillTool_204", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FillTool_204_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FillTool_204_32x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FillTool_2041() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FillTool_2041", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilterAlphabetically_5567() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilterAlphabetically_5567", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilteredObject_13400_14x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilteredObject_13400_14x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilteredObject_13400_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilteredObject_13400_16x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilteredObject_13400_16x_MD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilteredObject_13400_16x_MD", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilteredObject_13400_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilteredObject_13400_32x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FilteredObject13400_128x128() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FilteredObject13400_128x128", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property Find_5650() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Find_5650", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Find_56501() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Find_56501", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FindinFiles_6299() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindinFiles_6299", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FindNext_13243() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindNext_13243", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FindPrevious_13244() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindPrevious_13244", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FindResults1_6264() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindResults1_6264", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FindSymbol_6263() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FindSymbol_6263", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Flagthread_7317() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Flagthread_7317", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Flagthread_7317_11x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Flagthread_7317_11x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FlagThread_Flagged_NotHot_NotSelected_10392_11x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FlagThread_Flagged_NotHot_NotSelected_10392_11x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FlagThread_Flagged_NotHot_NotSelected_10392_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FlagThread_Flagged_NotHot_NotSelected_10392_16x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FlagThread_NotFlagged_NotHot_NotSelected_10391_11x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FlagThread_NotFlagged_NotHot_NotSelected_10391_11x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FlagThread_NotFlagged_NotHot_NotSelected_10391_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FlagThread_NotFlagged_NotHot_NotSelected_10391_16x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FlatView() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FlatView", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property Font_6007() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Font_6007", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Font_6007_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Font_6007_32x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Font_60071() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Font_60071", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FontColor_11146() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontColor_11146", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FontDialogControl_679() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontDialogControl_679", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FontSize_5701() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FontSize_5701", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property ForegroundColor_325() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ForegroundColor_325", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FormatDocument_382() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatDocument_382", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FormatSelection_7620() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FormatSelection_7620", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FrameSelected() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FrameSelected", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property FullScreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("FullScreen", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Gauge() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gauge", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Gauge_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gauge_12x", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GenerateAll() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GenerateAll", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GenerateChangeScript_5620() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GenerateChangeScript_5620", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GenerateMethod_318() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GenerateMethod_318", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GeneratePageResource_1052() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GeneratePageResource_1052", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GenerateTable_317() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GenerateTable_317", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GetLatestVersion_13186() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GetLatestVersion_13186", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GetSpecificVersion_13159() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GetSpecificVersion_13159", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToDeclaration_5576() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToDeclaration_5576", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToDefinition_5575() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToDefinition_5575", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoEvents_6157() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoEvents_6157", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoFields_6163() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoFields_6163", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoFirstRow_287() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoFirstRow_287", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoLastRow_288() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoLastRow_288", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToNextComment() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNextComment", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property GotoNextRow_289() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoNextRow_289", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoNextRow_289_color() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoNextRow_289_color", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoNextRow_2891() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoNextRow_2891", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToNextUncovered_8593() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToNextUncovered_8593", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToPreviousComment() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToPreviousComment", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoPreviousUncovered_8603() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoPreviousUncovered_8603", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoProperties_6175() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoProperties_6175", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoRecordedTestSession_13127() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoRecordedTestSession_13127", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToReference_5542() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToReference_5542", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GotoRow_296() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GotoRow_296", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public Shared ReadOnly Property GoToSourceCode_6546() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToSourceCode_6546", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property GoToSourceCode_65461() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("GoToSourceCode_65461", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Gotothelocationofthecurrentline_6301() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gotothelocationofthecurrentline_6301", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Gotothenextlocationinthelist_6303() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gotothenextlocationinthelist_6303", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public Shared ReadOnly Property Gototypedefinition_10414() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Gototypedefinition_10414", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace

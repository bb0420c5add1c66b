Namespace External
Partial Public Class Office
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property BrushTool_207() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BrushTool_207", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property BuildErrorList_7237() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BuildErrorList_7237", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property BuildErrorList_7237_inverse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BuildErrorList_7237_inverse", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property BuildSolution_104() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BuildSolution_104", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property BuildStyle_169() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("BuildStyle_169", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon.
    '</summary>
    Public Shared ReadOnly Property Bullets_11690() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Bullets_11690", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Bullets_11690_MD() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Bullets_11690_MD", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Bullets_116901() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Bullets_116901", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CallBrowserSettings_5719() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CallBrowserSettings_5719", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CallerOrCalleeView_8871() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CallerOrCalleeView_8871", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CallStackWindow_6561() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CallStackWindow_6561", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CameraOrbit() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CameraOrbit", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CameraOrbit_32x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CameraOrbit_32x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Cancel_build__194() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cancel_build__194", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CancelXSLTOutput_8258() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CancelXSLTOutput_8258", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Centered_11691() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Centered_11691", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CenterInFormHorizontally_8502() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CenterInFormHorizontally_8502", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CenterInFormHorizontally_8502_exp() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CenterInFormHorizontally_8502_exp", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CenterInFormVertically_8503() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CenterInFormVertically_8503", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CenterInFormVertically_8503_exp() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CenterInFormVertically_8503_exp", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeNodeURLfromFile_358() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeNodeURLfromFile_358", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeNodeURLfromFile_358_12x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeNodeURLfromFile_358_12x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangePassword_6016() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangePassword_6016", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeQueryType_deletequery_274() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeQueryType_deletequery_274", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeQueryType_InsertResults_272() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeQueryType_InsertResults_272", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeQueryType_insertvalues_286() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeQueryType_insertvalues_286", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeQueryType_updatequery_273() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeQueryType_updatequery_273", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Changesets_13228() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Changesets_13228", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ChangeSourceControl_13158() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ChangeSourceControl_13158", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CheckConstraints_5634() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckConstraints_5634", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CheckIn_13188() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckIn_13188", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CheckIn_13188_32x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckIn_13188_32x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CheckOutforEdit_13187() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckOutforEdit_13187", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CheckOutforEdit_13187_32x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CheckOutforEdit_13187_32x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ClassDetailsToolWindow_6805() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ClassDetailsToolWindow_6805", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property clearallbreakpoints_6551() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("clearallbreakpoints_6551", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon.
    '</summary>
    Public Shared ReadOnly Property Clearallrequests_8816() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Clearallrequests_8816", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Clearallrequests_88161() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Clearallrequests_88161", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Clearwindowcontent_6304() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Clearwindowcontent_6304", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Close_6519() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Close_6519", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CloseResults_8579() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CloseResults_8579", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CodeCoverageResults_8592() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CodeCoverageResults_8592", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CodeReviewShowAllComments_3546() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CodeReviewShowAllComments_3546", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Collapse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Collapse", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Collapse_11x11() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Collapse_11x11", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColorDialog_671() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorDialog_671", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColorPalette() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorPalette", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon.
    '</summary>
    Public Shared ReadOnly Property ColorSelectionTool_202() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorSelectionTool_202", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColorSelectionTool_202_10x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorSelectionTool_202_10x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColorSelectionTool_202_32x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorSelectionTool_202_32x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColorSelectionTool_2021() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColorSelectionTool_2021", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ColumnSeries_12627() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ColumnSeries_12627", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Comment_11698() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Comment_11698", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Compare_13153() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Compare_13153", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Compare_13153_inverse() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Compare_13153_inverse", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Compare_RefreshScriptPreview() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Compare_RefreshScriptPreview", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CompareFolders_13246() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CompareFolders_13246", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Compile_191() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Compile_191", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CompleteWord_2342() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CompleteWord_2342", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CompletionMode_12931() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CompletionMode_12931", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ConePreview() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConePreview", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Configuredatasetwithwizard_8450() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Configuredatasetwithwizard_8450", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Conflicts_large__11131() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conflicts_large__11131", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Conflicts_small__11130() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conflicts_small__11130", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Conflicts16_13278() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Conflicts16_13278", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Console() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Console", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ConverttoCodedWebTest_8805() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConverttoCodedWebTest_8805", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ConverttoHyperlink_341() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ConverttoHyperlink_341", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Copy_6524() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Copy_6524", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Correlations_10460() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Correlations_10460", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CreateSchema_8259() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CreateSchema_8259", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CubePreview() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CubePreview", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CurveTool_210() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CurveTool_210", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Cut_6523() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Cut_6523", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property CylinderPreview() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("CylinderPreview", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DataCollectionControl_10583() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DataCollectionControl_10583", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DataCompare_9880() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DataCompare_9880", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DataGenerator_10021() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DataGenerator_10021", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DebugAllTests_10483() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DebugAllTests_10483", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DebugCheckedTests_10485() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DebugCheckedTests_10485", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DebugSelection_8607() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DebugSelection_8607", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DebugTemplate() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DebugTemplate", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DebugXSLT_8251() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DebugXSLT_8251", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DecreaseMipMap() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DecreaseMipMap", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DeleteColumn_5627() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeleteColumn_5627", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DeleteFilter_5563() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeleteFilter_5563", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DeleteTablefromDatabase_270() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DeleteTablefromDatabase_270", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property design_editLine_on_24x24() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("design_editLine_on_24x24", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property detachprocess_6535() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("detachprocess_6535", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon.
    '</summary>
    Public Shared ReadOnly Property DGSL_file_type() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("DGSL_file_type", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DGSL_file_type_16x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DGSL_file_type_16x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DGSL_file_type_256x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DGSL_file_type_256x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DGSL_file_type_32x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DGSL_file_type_32x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DGSL_file_type_48x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DGSL_file_type_48x", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DisassemblyWindow_6536() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DisassemblyWindow_6536", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Disconnect_9957() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Disconnect_9957", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DisplayFullSignature_13393() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DisplayFullSignature_13393", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DisplayName_13394() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DisplayName_13394", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DocumentsLibrary_9001() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DocumentsLibrary_9001", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Downloadwebsettings_10413() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Downloadwebsettings_10413", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DynamicHelp_5659() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DynamicHelp_5659", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property DynamicHelp_5709() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("DynamicHelp_5709", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property EditAssociation_10444() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EditAssociation_10444", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon.
    '</summary>
    Public Shared ReadOnly Property Editdatasetwithdesigner_8449() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Editdatasetwithdesigner_8449", resourceCulture)
            Return CType(obj,System.Drawing.Icon)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Editdatasetwithdesigner_84491() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Editdatasetwithdesigner_84491", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
    
    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property EditKey_309() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("EditKey_309", resourceCulture)
            Return CType(obj,System.Drawing.Bitmap)
        End Get
    End Property
End Class
End Namespace

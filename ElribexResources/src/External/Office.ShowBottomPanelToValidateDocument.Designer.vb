Namespace External
    Partial Public Class Office

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Showbottompanel_10299() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Showbottompanel_10299", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowCodeCoverageColoring_8594() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowCodeCoverageColoring_8594", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowColorsWindow_250() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowColorsWindow_250", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowDataSources_8451() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowDataSources_8451", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property ShowDiagramPane_280() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowDiagramPane_280", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowDiagramPane_2801() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowDiagramPane_2801", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowGrid_339() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowGrid_339", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowGridPane_281() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowGridPane_281", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowMemberTypes_7733() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowMemberTypes_7733", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowMethodPane_10446() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowMethodPane_10446", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowonlyBranchesthatcontainTrackedChanges_13266() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowonlyBranchesthatcontainTrackedChanges_13266", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowOnlyFlaggedThreads_11894() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowOnlyFlaggedThreads_11894", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowOrHideComparisonData_9698() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowOrHideComparisonData_9698", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowOrHideQuery_10562() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowOrHideQuery_10562", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property ShowPerformanceSession_7015() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowPerformanceSession_7015", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowPerformanceSession_70151() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowPerformanceSession_70151", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowReferences_5551() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowReferences_5551", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowReferences_5551_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowReferences_5551_12x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowRelationshipLables_5628() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowRelationshipLables_5628", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property ShowResultsPane_282() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowResultsPane_282", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowResultsPane_2821() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowResultsPane_2821", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowScriptPreviewWindow_9888() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowScriptPreviewWindow_9888", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property ShowStartPage_6283() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowStartPage_6283", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ShowStartPage_62831() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ShowStartPage_62831", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Showtoppanel_10298() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Showtoppanel_10298", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property showWorkItems() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("showWorkItems", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SidebySide() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SidebySide", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property single_9706() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("single_9706", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Small_222() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Small_222", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Small_227() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Small_227", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Small_227_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Small_227_12x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Small_241() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Small_241", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SmallCircle_233() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmallCircle_233", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Smaller_226() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Smaller_226", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SmallLeftDiagonal_237() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmallLeftDiagonal_237", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SmallRightDiagonal_240() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmallRightDiagonal_240", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SmallSquare_234() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SmallSquare_234", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Snapshot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Snapshot", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SnaptoGrid_324() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SnaptoGrid_324", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SortAscending_275() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortAscending_275", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SortByType_5543() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortByType_5543", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SortDescending_276() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortDescending_276", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SortUsingNamespace_10479() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SortUsingNamespace_10479", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SourceControlManager_13154() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SourceControlManager_13154", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SourceOrTargetSelectionWizard_9886() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SourceOrTargetSelectionWizard_9886", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SpaceAcross_5583() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SpaceAcross_5583", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SpaceDown_5584() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SpaceDown_5584", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SpherePreview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SpherePreview", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SplitScreenHorizontally_12972() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplitScreenHorizontally_12972", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SplitScreenVertically_12973() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplitScreenVertically_12973", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SplitTree() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SplitTree", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StackedAreaSeries_12693() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StackedAreaSeries_12693", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StackedBarSeries_12694() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StackedBarSeries_12694", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StackedColumnSeries_12695() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StackedColumnSeries_12695", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StartPageVideoVolume() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StartPageVideoVolume", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StartSelectedTestProjectWithoutDebugger_8585() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StartSelectedTestProjectWithoutDebugger_8585", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property startwithoutdebugging_6556() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("startwithoutdebugging_6556", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StartwithProfilingPaused_10577() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StartwithProfilingPaused_10577", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Step_RunTest_8814() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Step_RunTest_8814", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StepIn_6326() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StepIn_6326", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Stepout_6327() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stepout_6327", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property StepOver_6328() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("StepOver_6328", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Stopapplyingcodechanges_6549() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stopapplyingcodechanges_6549", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property Strings_7959() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Strings_7959", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Strings_7959_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Strings_7959_16x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Strings_7959_32x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Strings_7959_32x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Stroke() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Stroke", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Suspend_Pause_forWin8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Suspend_Pause_forWin8", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property SyncContents_5706() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("SyncContents_5706", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TableView_keys_262() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableView_keys_262", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TableView_nameonly_263() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TableView_nameonly_263", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TeapotPreview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TeapotPreview", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Terminate_Stop_forWin8() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Terminate_Stop_forWin8", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Terminateprocess_6569() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Terminateprocess_6569", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        Public Shared ReadOnly Property test() As Byte()
            Get
                Dim obj As Object = ResourceManager.GetObject("test", resourceCulture)
                Return CType(obj, Byte())
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TestDialog_5610() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TestDialog_5610", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TestManager_8590() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TestManager_8590", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property testwindowtoolbarcodecoverage() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("testwindowtoolbarcodecoverage", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ThinkTimenode_8848() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ThinkTimenode_8848", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ThreadCategories_04__10389() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ThreadCategories_04__10389", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Toggle_pivot_Freeform() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Toggle_pivot_Freeform", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleAllBreakpoints_6554() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleAllBreakpoints_6554", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleGrid_5588() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleGrid_5588", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleGuides_5589() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleGuides_5589", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property ToggleOfficeKeyboardScheme_7508() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleOfficeKeyboardScheme_7508", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleOfficeKeyboardScheme_7508_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleOfficeKeyboardScheme_7508_12x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleOfficeKeyboardScheme_75081() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleOfficeKeyboardScheme_75081", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TogglePivot() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TogglePivot", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleWireframe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleWireframe", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ToggleWorld() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ToggleWorld", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property transform_scaleTab_on_20x12() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("transform_scaleTab_on_20x12", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Translate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Translate", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property TransparentBackground_244() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("TransparentBackground_244", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property UIThread_10386() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UIThread_10386", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property UnComment_11701() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UnComment_11701", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Underline_11700() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Underline_11700", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Underline_11700_12x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Underline_11700_12x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Undo_16x() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo_16x", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property undo_on_11() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("undo_on_11", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Undo_Small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Undo_Small", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Icon similar to (Ico).
        ''' </summary>
        Public Shared ReadOnly Property Union_534() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Union_534", resourceCulture)
                Return CType(obj, Global.System.Drawing.Icon)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Union_5341() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Union_5341", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property UnitsofMeasure_12582() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UnitsofMeasure_12582", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property Unnestrelatedfiles_7219() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Unnestrelatedfiles_7219", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property UpdatedJscriptIntelliSense_10740() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UpdatedJscriptIntelliSense_10740", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary>
        '''   Looks up a localized resource of type System.Drawing.Bitmap.
        ''' </summary>
        Public Shared ReadOnly Property ValidateDocument_315() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ValidateDocument_315", resourceCulture)
                Return CType(obj, Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Class
End Namespace

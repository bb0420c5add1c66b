Option Strict On
Option Explicit On


Namespace External
Partial Public Class Office

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MediumRightDiagonal_239() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MediumRightDiagonal_239", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property MemoryWindow_6537() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("MemoryWindow_6537", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MemoryWindow_65371() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MemoryWindow_65371", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Merge_13256() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Merge_13256", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MergeResults_8610() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MergeResults_8610", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MFCClassWizard_12562() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MFCClassWizard_12562", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Module_8332() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Module_8332", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ModulesWindow_6540() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ModulesWindow_6540", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property MovePrevious_7195() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("MovePrevious_7195", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MovePrevious_7195_color() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MovePrevious_7195_color", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property MovePrevious_71951() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("MovePrevious_71951", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property NavigateBackwards_6270() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("NavigateBackwards_6270", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NavigateBackwards_62701() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NavigateBackwards_62701", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property NavigateForward_6271() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("NavigateForward_6271", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NavigateForward_62711() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NavigateForward_62711", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewApplicationManifest_6526() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewApplicationManifest_6526", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Newattribute_302() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Newattribute_302", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewBottomFrame_378() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewBottomFrame_378", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewBuildDefinition_8952() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewBuildDefinition_8952", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewClass_10441() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewClass_10441", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewConsoleAppTest_8615() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewConsoleAppTest_8615", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewConstant_6861() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewConstant_6861", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewCounterSet_8777() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewCounterSet_8777", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewDataCompare_9882() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewDataCompare_9882", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewDependentRequest_8797() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewDependentRequest_8797", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewDeploymentManifest_6527() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewDeploymentManifest_6527", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewEvent_6856() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewEvent_6856", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewExtractionRule_8803() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewExtractionRule_8803", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewField_6862() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewField_6862", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewFile_6276() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewFile_6276", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewHeader_8798() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewHeader_8798", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewImageType_252() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewImageType_252", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Newkey_307() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Newkey_307", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewLeftFrame_375() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewLeftFrame_375", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewLoadTestPlugin_8616() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewLoadTestPlugin_8616", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewManualTestMHTformat_8617() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewManualTestMHTformat_8617", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewManualTestTXTtype_8618() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewManualTestTXTtype_8618", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewMethods_6859() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewMethods_6859", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewOrderedTest_8628() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewOrderedTest_8628", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewPerformanceSession_8866() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewPerformanceSession_8866", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewProperty_6860() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewProperty_6860", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRecording_8804() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRecording_8804", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRequest_8796() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRequest_8796", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRequestPlugin_8793() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRequestPlugin_8793", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRequestwithPayload_8809() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRequestwithPayload_8809", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRightFrame_376() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRightFrame_376", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRow_14x12x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRow_14x12x", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRow_291() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRow_291", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewRunSetting_8775() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewRunSetting_8775", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewsimpleType_300() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewsimpleType_300", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property NewSolutionFolder_6289() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("NewSolutionFolder_6289", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewSolutionFolder_62891() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewSolutionFolder_62891", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewStylesheet_167() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewStylesheet_167", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTable_5619() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTable_5619", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTeamProject_7437() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTeamProject_7437", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTestList_8584() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTestList_8584", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTextAnnotation_5625() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTextAnnotation_5625", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewThresholdRule_8774() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewThresholdRule_8774", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewToolWindow() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewToolWindow", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTopFrame_377() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTopFrame_377", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTransaction_8807() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTransaction_8807", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewTrustLicense_6528() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewTrustLicense_6528", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewUnitTest_8575() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewUnitTest_8575", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewValidationRule_8802() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewValidationRule_8802", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewWebSite_6288() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewWebSite_6288", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewWebTest_8623() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewWebTest_8623", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewWebTestPlugin_8794() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewWebTestPlugin_8794", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property NewWindow_6277() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("NewWindow_6277", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Nexterror_10300() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Nexterror_10300", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Nextrequest_10302() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Nextrequest_10302", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ObjectLifetimeView_8875() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ObjectLifetimeView_8875", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property ODBCAttribute() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("ODBCAttribute", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ODBCAttribute1() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ODBCAttribute1", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property OneLevelUp_5834() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("OneLevelUp_5834", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OneLevelUp_58341() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OneLevelUp_58341", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OnTaskChanged() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OnTaskChanged", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OpaqueBackground_245() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OpaqueBackground_245", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property Open_6296() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("Open_6296", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Open_62961() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Open_62961", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Open_6529() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Open_6529", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OpenAttachment_13115() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OpenAttachment_13115", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OpenComparisonResult_9697() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OpenComparisonResult_9697", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OpenFileDialog_692() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OpenFileDialog_692", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Ordered_Numbered_ListOL_5795() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Ordered_Numbered_ListOL_5795", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Ordered_Numbered_ListOL_5795_12x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Ordered_Numbered_ListOL_5795_12x", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Ordered_Numbered_ListOL_5795_24x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Ordered_Numbered_ListOL_5795_24x", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Outdent_11697() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Outdent_11697", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Outdent_6494() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Outdent_6494", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OutlinedEllipseTool_219() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OutlinedEllipseTool_219", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OutlinedRectangleTool_213() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OutlinedRectangleTool_213", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OutlinedRoundedRectangleTool_216() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OutlinedRoundedRectangleTool_216", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property OverloadBehavior_10445() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("OverloadBehavior_10445", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property pageinspector() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pageinspector", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property pane_appearance_12x12_on() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pane_appearance_12x12_on", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property pane_appearance_16x16_on() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pane_appearance_16x16_on", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property pane_appearance_24x24_on() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("pane_appearance_24x24_on", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property PanelLayout_9696() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PanelLayout_9696", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ParallelStacks_11898() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ParallelStacks_11898", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ParallelTasks_11897() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ParallelTasks_11897", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property ParametersInfo_2423() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("ParametersInfo_2423", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ParametersInfo_2423_128x128() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ParametersInfo_2423_128x128", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ParametersInfo_2423_12x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ParametersInfo_2423_12x", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property ParametersInfo_24231() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("ParametersInfo_24231", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property Paste_6520() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("Paste_6520", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
    '</summary>
    Public Shared ReadOnly Property PencilTool_206() As System.Drawing.Icon
        Get
            Dim obj As Object = ResourceManager.GetObject("PencilTool_206", resourceCulture)
            Return CType(obj, System.Drawing.Icon)
        End Get
    End Property

    '<summary>
    '  Looks up a localized resource of type System.Drawing.Bitmap.
    '</summary>
    Public Shared ReadOnly Property PencilTool_206_14x12x() As System.Drawing.Bitmap
        Get
            Dim obj As Object = ResourceManager.GetObject("PencilTool_206_14x12x", resourceCulture)
            Return CType(obj, System.Drawing.Bitmap)
        End Get
    End Property
End Class
End Namespace

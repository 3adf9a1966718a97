Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class Resource1

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")> _
        Friend Sub New()
            MyBase.New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ToDoT.Resource1", GetType(Resource1).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property ActiveInventorVersion() As String
            Get
                Return ResourceManager.GetString("ActiveInventorVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property btnSostituisciCart_Text() As String
            Get
                Return ResourceManager.GetString("btnSostituisciCart_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property calendarItem_Caption() As String
            Get
                Return ResourceManager.GetString("calendarItem_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property calendarItem_Hint() As String
            Get
                Return ResourceManager.GetString("calendarItem_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property capTreeConvInv() As String
            Get
                Return ResourceManager.GetString("capTreeConvInv", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property capTreeDesc() As String
            Get
                Return ResourceManager.GetString("capTreeDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property capTreeIdw() As String
            Get
                Return ResourceManager.GetString("capTreeIdw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property capTreeIpn() As String
            Get
                Return ResourceManager.GetString("capTreeIpn", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property cmdClearGrid() As String
            Get
                Return ResourceManager.GetString("cmdClearGrid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property conv_msgtotCheckedIdw() As String
            Get
                Return ResourceManager.GetString("conv_msgtotCheckedIdw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property conv_msgtotIdw() As String
            Get
                Return ResourceManager.GetString("conv_msgtotIdw", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property conversioniRibbonPageGroup_Text() As String
            Get
                Return ResourceManager.GetString("conversioniRibbonPageGroup_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property draftsItem_Caption() As String
            Get
                Return ResourceManager.GetString("draftsItem_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property draftsItem_Hint() As String
            Get
                Return ResourceManager.GetString("draftsItem_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property frmRegister_Text() As String
            Get
                Return ResourceManager.GetString("frmRegister_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_btnLicenseAgreement_Text() As String
            Get
                Return ResourceManager.GetString("geslic_btnLicenseAgreement_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_cmdCopy_Text() As String
            Get
                Return ResourceManager.GetString("geslic_cmdCopy_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_cmdPaste_Text() As String
            Get
                Return ResourceManager.GetString("geslic_cmdPaste_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_cmdRegister_Text() As String
            Get
                Return ResourceManager.GetString("geslic_cmdRegister_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_cmdReqGen_Text() As String
            Get
                Return ResourceManager.GetString("geslic_cmdReqGen_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_grpApplication_Text() As String
            Get
                Return ResourceManager.GetString("geslic_grpApplication_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_grpRegistration_Text() As String
            Get
                Return ResourceManager.GetString("geslic_grpRegistration_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlGroupAboutInventor_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlGroupAboutInventor_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlGroupAboutToDoT_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlGroupAboutToDoT_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlGroupRegister_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlGroupRegister_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlGroupStatus_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlGroupStatus_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemChecksum_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemChecksum_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemDisplayname_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemDisplayname_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemExpiration_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemExpiration_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemLibKeyIn_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemLibKeyIn_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemLicenseType_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemLicenseType_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemName_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemName_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemNetworkedLicense_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemNetworkedLicense_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemRegisteredLevel_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemRegisteredLevel_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemRegStatus_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemRegStatus_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemReqCodeGen_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemReqCodeGen_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemUsedDays_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemUsedDays_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemUser_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemUser_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property geslic_LayoutControlItemVersion_Text() As String
            Get
                Return ResourceManager.GetString("geslic_LayoutControlItemVersion_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iAbout_Caption() As String
            Get
                Return ResourceManager.GetString("iAbout_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iAbout_Hint() As String
            Get
                Return ResourceManager.GetString("iAbout_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iClose_Caption() As String
            Get
                Return ResourceManager.GetString("iClose_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iClose_Hint() As String
            Get
                Return ResourceManager.GetString("iClose_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iCreateManual_Caption() As String
            Get
                Return ResourceManager.GetString("iCreateManual_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iCreateManual_Hint() As String
            Get
                Return ResourceManager.GetString("iCreateManual_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iExit_Caption() As String
            Get
                Return ResourceManager.GetString("iExit_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iExit_Description() As String
            Get
                Return ResourceManager.GetString("iExit_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iExit_Hint() As String
            Get
                Return ResourceManager.GetString("iExit_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iFind_Caption() As String
            Get
                Return ResourceManager.GetString("iFind_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iFind_Hint() As String
            Get
                Return ResourceManager.GetString("iFind_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iHelp_Caption() As String
            Get
                Return ResourceManager.GetString("iHelp_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iHelp_Hint() As String
            Get
                Return ResourceManager.GetString("iHelp_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_ADWG_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_ADWG_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_ADWG_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_ADWG_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWF_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DWF_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWF_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DWF_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWFS_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DWFS_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWFS_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DWFS_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWFx_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DWFx_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWFx_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DWFx_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWG_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DWG_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWG_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DWG_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWGS_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DWGS_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DWGS_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DWGS_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DXF_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_DXF_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_DXF_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_DXF_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_PDF_Caption() As String
            Get
                Return ResourceManager.GetString("iIDW_PDF_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iIDW_PDF_Hint() As String
            Get
                Return ResourceManager.GetString("iIDW_PDF_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadDoc_Caption() As String
            Get
                Return ResourceManager.GetString("iLoadDoc_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadDoc_Hint() As String
            Get
                Return ResourceManager.GetString("iLoadDoc_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadFileCad_Caption() As String
            Get
                Return ResourceManager.GetString("iLoadFileCad_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadFileCad_Hint() As String
            Get
                Return ResourceManager.GetString("iLoadFileCad_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadFileCadConv_Caption() As String
            Get
                Return ResourceManager.GetString("iLoadFileCadConv_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iLoadFileCadConv_Hint() As String
            Get
                Return ResourceManager.GetString("iLoadFileCadConv_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iMail_Caption() As String
            Get
                Return ResourceManager.GetString("iMail_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iMail_Hint() As String
            Get
                Return ResourceManager.GetString("iMail_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inboxItem_Caption() As String
            Get
                Return ResourceManager.GetString("inboxItem_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property inboxItem_Hint() As String
            Get
                Return ResourceManager.GetString("inboxItem_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iNew_Caption() As String
            Get
                Return ResourceManager.GetString("iNew_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iNew_Description() As String
            Get
                Return ResourceManager.GetString("iNew_Description", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iNew_Hint() As String
            Get
                Return ResourceManager.GetString("iNew_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpen_Caption() As String
            Get
                Return ResourceManager.GetString("iOpen_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpen_Hint() As String
            Get
                Return ResourceManager.GetString("iOpen_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpenPdf_Caption() As String
            Get
                Return ResourceManager.GetString("iOpenPdf_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpenPdf_Hint() As String
            Get
                Return ResourceManager.GetString("iOpenPdf_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpenXls_Caption() As String
            Get
                Return ResourceManager.GetString("iOpenXls_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iOpenXls_Hint() As String
            Get
                Return ResourceManager.GetString("iOpenXls_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iPrint_Caption() As String
            Get
                Return ResourceManager.GetString("iPrint_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iPrint_Hint() As String
            Get
                Return ResourceManager.GetString("iPrint_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSave_Caption() As String
            Get
                Return ResourceManager.GetString("iSave_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSave_Hint() As String
            Get
                Return ResourceManager.GetString("iSave_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSaveAs_Caption() As String
            Get
                Return ResourceManager.GetString("iSaveAs_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSaveAs_Hint() As String
            Get
                Return ResourceManager.GetString("iSaveAs_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSearchFileCadConv_Caption() As String
            Get
                Return ResourceManager.GetString("iSearchFileCadConv_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property iSearchFileCadConv_Hint() As String
            Get
                Return ResourceManager.GetString("iSearchFileCadConv_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutControlItemConvPreview_Text() As String
            Get
                Return ResourceManager.GetString("LayoutControlItemConvPreview_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LayoutControlItemDestinazione_Text() As String
            Get
                Return ResourceManager.GetString("LayoutControlItemDestinazione_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mailGroup_Caption() As String
            Get
                Return ResourceManager.GetString("mailGroup_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property mailGroup_Hint() As String
            Get
                Return ResourceManager.GetString("mailGroup_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgActiveInventorVersionDifferent() As String
            Get
                Return ResourceManager.GetString("msgActiveInventorVersionDifferent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgApplicationCompatibleWith() As String
            Get
                Return ResourceManager.GetString("msgApplicationCompatibleWith", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgCheckForResourcesError() As String
            Get
                Return ResourceManager.GetString("msgCheckForResourcesError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgConvClearOnNewTypeBrowse() As String
            Get
                Return ResourceManager.GetString("msgConvClearOnNewTypeBrowse", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgConvDrawingTo() As String
            Get
                Return ResourceManager.GetString("msgConvDrawingTo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgConversionAbortedInventorStop() As String
            Get
                Return ResourceManager.GetString("msgConversionAbortedInventorStop", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgCouldNotFindDll() As String
            Get
                Return ResourceManager.GetString("msgCouldNotFindDll", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgDaysUsedOutOf() As String
            Get
                Return ResourceManager.GetString("msgDaysUsedOutOf", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgEmptyTree() As String
            Get
                Return ResourceManager.GetString("msgEmptyTree", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgFileAlreadyLoaded() As String
            Get
                Return ResourceManager.GetString("msgFileAlreadyLoaded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgFileNewerVersionThanActiveInventor() As String
            Get
                Return ResourceManager.GetString("msgFileNewerVersionThanActiveInventor", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgFileVersion() As String
            Get
                Return ResourceManager.GetString("msgFileVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgFolderAlreadyLoaded() As String
            Get
                Return ResourceManager.GetString("msgFolderAlreadyLoaded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgFolderAssemblyBrowseWithErrors() As String
            Get
                Return ResourceManager.GetString("msgFolderAssemblyBrowseWithErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgImpossibleLoadFile() As String
            Get
                Return ResourceManager.GetString("msgImpossibleLoadFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgInventorAssembly() As String
            Get
                Return ResourceManager.GetString("msgInventorAssembly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgNoDrawingSelected() As String
            Get
                Return ResourceManager.GetString("msgNoDrawingSelected", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgNotValidRegistrationCode() As String
            Get
                Return ResourceManager.GetString("msgNotValidRegistrationCode", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgOrHigher() As String
            Get
                Return ResourceManager.GetString("msgOrHigher", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgPleasedownloadlatestservicepack() As String
            Get
                Return ResourceManager.GetString("msgPleasedownloadlatestservicepack", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgProductVersion() As String
            Get
                Return ResourceManager.GetString("msgProductVersion", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgReadingFolderContent() As String
            Get
                Return ResourceManager.GetString("msgReadingFolderContent", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgReady() As String
            Get
                Return ResourceManager.GetString("msgReady", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgReferencedFileMissing() As String
            Get
                Return ResourceManager.GetString("msgReferencedFileMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgTrialDays() As String
            Get
                Return ResourceManager.GetString("msgTrialDays", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgUpdatingInvTree() As String
            Get
                Return ResourceManager.GetString("msgUpdatingInvTree", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property msgWaitPlease() As String
            Get
                Return ResourceManager.GetString("msgWaitPlease", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property optConvSamePosition() As String
            Get
                Return ResourceManager.GetString("optConvSamePosition", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property optConvSelectFolder() As String
            Get
                Return ResourceManager.GetString("optConvSelectFolder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property organizerGroup_Caption() As String
            Get
                Return ResourceManager.GetString("organizerGroup_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property organizerGroup_Hint() As String
            Get
                Return ResourceManager.GetString("organizerGroup_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property outboxItem_Caption() As String
            Get
                Return ResourceManager.GetString("outboxItem_Caption", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property outboxItem_Hint() As String
            Get
                Return ResourceManager.GetString("outboxItem_Hint", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property splash_cmdExit_Text() As String
            Get
                Return ResourceManager.GetString("splash_cmdExit_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property splash_cmdRegister_Text() As String
            Get
                Return ResourceManager.GetString("splash_cmdRegister_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property splash_cmdTry_Text() As String
            Get
                Return ResourceManager.GetString("splash_cmdTry_Text", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property splash_msgStart() As String
            Get
                Return ResourceManager.GetString("splash_msgStart", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module DialogMessage

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("NoClone.DialogMessage", GetType(DialogMessage).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property Common_Help() As String
            Get
                Return ResourceManager.GetString("Common_Help", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Common_No() As String
            Get
                Return ResourceManager.GetString("Common_No", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Common_Yes() As String
            Get
                Return ResourceManager.GetString("Common_Yes", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DB_Error() As String
            Get
                Return ResourceManager.GetString("DB_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DB_GetStat() As String
            Get
                Return ResourceManager.GetString("DB_GetStat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DB_LoadPreviousScan() As String
            Get
                Return ResourceManager.GetString("DB_LoadPreviousScan", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_Cancel() As String
            Get
                Return ResourceManager.GetString("DC_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_Comparing1() As String
            Get
                Return ResourceManager.GetString("DC_Comparing1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_Comparing2() As String
            Get
                Return ResourceManager.GetString("DC_Comparing2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_IndexResult() As String
            Get
                Return ResourceManager.GetString("DC_IndexResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ProgressMsg1() As String
            Get
                Return ResourceManager.GetString("DC_ProgressMsg1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ProgressMsg2() As String
            Get
                Return ResourceManager.GetString("DC_ProgressMsg2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ProgressMsgS1() As String
            Get
                Return ResourceManager.GetString("DC_ProgressMsgS1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ProgressMsgS2() As String
            Get
                Return ResourceManager.GetString("DC_ProgressMsgS2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ScanDir() As String
            Get
                Return ResourceManager.GetString("DC_ScanDir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DC_ScanFile() As String
            Get
                Return ResourceManager.GetString("DC_ScanFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DD_InvalidMax() As String
            Get
                Return ResourceManager.GetString("DD_InvalidMax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DD_InvalidMin() As String
            Get
                Return ResourceManager.GetString("DD_InvalidMin", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DE_PathExistAlready() As String
            Get
                Return ResourceManager.GetString("DE_PathExistAlready", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DE_PromptSystemFolder() As String
            Get
                Return ResourceManager.GetString("DE_PromptSystemFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DMF_FieldInvalid() As String
            Get
                Return ResourceManager.GetString("DMF_FieldInvalid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DMF_FieldMissing() As String
            Get
                Return ResourceManager.GetString("DMF_FieldMissing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DM_Smarker() As String
            Get
                Return ResourceManager.GetString("DM_Smarker", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DM_Updating() As String
            Get
                Return ResourceManager.GetString("DM_Updating", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DM_WaitWhileMarking() As String
            Get
                Return ResourceManager.GetString("DM_WaitWhileMarking", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DM_WaitWhileUpdate() As String
            Get
                Return ResourceManager.GetString("DM_WaitWhileUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DS_NumOfDupe() As String
            Get
                Return ResourceManager.GetString("DS_NumOfDupe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DS_NumOfMark() As String
            Get
                Return ResourceManager.GetString("DS_NumOfMark", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DS_NumOfRemove() As String
            Get
                Return ResourceManager.GetString("DS_NumOfRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DS_SizeOfDupe() As String
            Get
                Return ResourceManager.GetString("DS_SizeOfDupe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DS_SizeOfRemove() As String
            Get
                Return ResourceManager.GetString("DS_SizeOfRemove", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DT_Failure() As String
            Get
                Return ResourceManager.GetString("DT_Failure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DT_Success() As String
            Get
                Return ResourceManager.GetString("DT_Success", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Enterprise_Edition() As String
            Get
                Return ResourceManager.GetString("Enterprise_Edition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_AndMoreFile() As String
            Get
                Return ResourceManager.GetString("FAF_AndMoreFile", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_ConfirmDelete() As String
            Get
                Return ResourceManager.GetString("FAF_ConfirmDelete", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_ConfirmDeleteFail() As String
            Get
                Return ResourceManager.GetString("FAF_ConfirmDeleteFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_CopyFilesError() As String
            Get
                Return ResourceManager.GetString("FAF_CopyFilesError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_DelFilesError() As String
            Get
                Return ResourceManager.GetString("FAF_DelFilesError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FAF_MoveFiles_Error() As String
            Get
                Return ResourceManager.GetString("FAF_MoveFiles_Error", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_Cancel() As String
            Get
                Return ResourceManager.GetString("FA_Cancel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_CancelButtonClickError() As String
            Get
                Return ResourceManager.GetString("FA_CancelButtonClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_CopyFiles() As String
            Get
                Return ResourceManager.GetString("FA_CopyFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_CopyMarkedFiles2DestFolderQ() As String
            Get
                Return ResourceManager.GetString("FA_CopyMarkedFiles2DestFolderQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_CopyWithDirNStruct() As String
            Get
                Return ResourceManager.GetString("FA_CopyWithDirNStruct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_Copying() As String
            Get
                Return ResourceManager.GetString("FA_Copying", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_DeleteFiles() As String
            Get
                Return ResourceManager.GetString("FA_DeleteFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_DeleteMarkedFilesQ() As String
            Get
                Return ResourceManager.GetString("FA_DeleteMarkedFilesQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_Deleting() As String
            Get
                Return ResourceManager.GetString("FA_Deleting", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_DeletingFolder() As String
            Get
                Return ResourceManager.GetString("FA_DeletingFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_DestPathNotExistContinueQ() As String
            Get
                Return ResourceManager.GetString("FA_DestPathNotExistContinueQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_EmptyDir() As String
            Get
                Return ResourceManager.GetString("FA_EmptyDir", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_HardLink() As String
            Get
                Return ResourceManager.GetString("FA_HardLink", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_MoveFiles() As String
            Get
                Return ResourceManager.GetString("FA_MoveFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_MoveMarkedFile2DesFolderQ() As String
            Get
                Return ResourceManager.GetString("FA_MoveMarkedFile2DesFolderQ", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_MoveWithDirStruct() As String
            Get
                Return ResourceManager.GetString("FA_MoveWithDirStruct", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_Moving() As String
            Get
                Return ResourceManager.GetString("FA_Moving", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_OpenDestFolderAfterCopying() As String
            Get
                Return ResourceManager.GetString("FA_OpenDestFolderAfterCopying", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_OpenDestinationFolderAfterMoving() As String
            Get
                Return ResourceManager.GetString("FA_OpenDestinationFolderAfterMoving", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_RemoveEmptyAfterMoving() As String
            Get
                Return ResourceManager.GetString("FA_RemoveEmptyAfterMoving", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_RemoveEmptyDirAfterDel() As String
            Get
                Return ResourceManager.GetString("FA_RemoveEmptyDirAfterDel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_WarnFileModified() As String
            Get
                Return ResourceManager.GetString("FA_WarnFileModified", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FA_cmdBrowseClickError() As String
            Get
                Return ResourceManager.GetString("FA_cmdBrowseClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_DisplayCurrentTipError() As String
            Get
                Return ResourceManager.GetString("FT_DisplayCurrentTipError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_DoNextTipError() As String
            Get
                Return ResourceManager.GetString("FT_DoNextTipError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_LoadError() As String
            Get
                Return ResourceManager.GetString("FT_LoadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_LoadTipsError() As String
            Get
                Return ResourceManager.GetString("FT_LoadTipsError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_TipsFileNotFound() As String
            Get
                Return ResourceManager.GetString("FT_TipsFileNotFound", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_chkLoadTipsAtStartup_ClickError() As String
            Get
                Return ResourceManager.GetString("FT_chkLoadTipsAtStartup_ClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_cmdNextTip_ClickError() As String
            Get
                Return ResourceManager.GetString("FT_cmdNextTip_ClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FT_cmdOK_ClickError() As String
            Get
                Return ResourceManager.GetString("FT_cmdOK_ClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Home_Edition() As String
            Get
                Return ResourceManager.GetString("Home_Edition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MAF_FolderNotExist() As String
            Get
                Return ResourceManager.GetString("MAF_FolderNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_Done() As String
            Get
                Return ResourceManager.GetString("MF_Done", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_LoadDBNotUpdate() As String
            Get
                Return ResourceManager.GetString("MF_LoadDBNotUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_LoadFailure() As String
            Get
                Return ResourceManager.GetString("MF_LoadFailure", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_NoNetwork() As String
            Get
                Return ResourceManager.GetString("MF_NoNetwork", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_OpenManyFiles() As String
            Get
                Return ResourceManager.GetString("MF_OpenManyFiles", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_TimeElapse() As String
            Get
                Return ResourceManager.GetString("MF_TimeElapse", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MF_WaitWhileMarking() As String
            Get
                Return ResourceManager.GetString("MF_WaitWhileMarking", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MMB_OKButtonClickError() As String
            Get
                Return ResourceManager.GetString("MMB_OKButtonClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MMB_cmdCancel_ClickError() As String
            Get
                Return ResourceManager.GetString("MMB_cmdCancel_ClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MMB_frmMyMsgBoxForm_LoadError() As String
            Get
                Return ResourceManager.GetString("MMB_frmMyMsgBoxForm_LoadError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MMF_KeepResult() As String
            Get
                Return ResourceManager.GetString("MMF_KeepResult", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MM_FreeEditionRecom() As String
            Get
                Return ResourceManager.GetString("MM_FreeEditionRecom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MM_ScanningStillExit() As String
            Get
                Return ResourceManager.GetString("MM_ScanningStillExit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MS_Saved() As String
            Get
                Return ResourceManager.GetString("MS_Saved", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MS_Saving() As String
            Get
                Return ResourceManager.GetString("MS_Saving", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QF_CannotSubcribe() As String
            Get
                Return ResourceManager.GetString("QF_CannotSubcribe", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property QF_ConfirmSubscription() As String
            Get
                Return ResourceManager.GetString("QF_ConfirmSubscription", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_DupeGroup() As String
            Get
                Return ResourceManager.GetString("RC_DupeGroup", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_FileName() As String
            Get
                Return ResourceManager.GetString("RC_FileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_FileSize() As String
            Get
                Return ResourceManager.GetString("RC_FileSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_FolderPath() As String
            Get
                Return ResourceManager.GetString("RC_FolderPath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_ModifiedDate() As String
            Get
                Return ResourceManager.GetString("RC_ModifiedDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RC_NTFS() As String
            Get
                Return ResourceManager.GetString("RC_NTFS", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RD_SaveSpaceAction() As String
            Get
                Return ResourceManager.GetString("RD_SaveSpaceAction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_EnterRegInfo() As String
            Get
                Return ResourceManager.GetString("RF_EnterRegInfo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_PreventMistake() As String
            Get
                Return ResourceManager.GetString("RF_PreventMistake", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_Registered() As String
            Get
                Return ResourceManager.GetString("RF_Registered", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_Registration() As String
            Get
                Return ResourceManager.GetString("RF_Registration", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_Return2HomeEd() As String
            Get
                Return ResourceManager.GetString("RF_Return2HomeEd", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_Thx4purchase() As String
            Get
                Return ResourceManager.GetString("RF_Thx4purchase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_ThxPurchase() As String
            Get
                Return ResourceManager.GetString("RF_ThxPurchase", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RF_TrialDaysRemind() As String
            Get
                Return ResourceManager.GetString("RF_TrialDaysRemind", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RH_DeleteLimit() As String
            Get
                Return ResourceManager.GetString("RH_DeleteLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RH_GroupLimit() As String
            Get
                Return ResourceManager.GetString("RH_GroupLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RH_HomeNetDriveLimit() As String
            Get
                Return ResourceManager.GetString("RH_HomeNetDriveLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RH_HomeOSLimit() As String
            Get
                Return ResourceManager.GetString("RH_HomeOSLimit", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_Album() As String
            Get
                Return ResourceManager.GetString("RP_Album", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_Artist() As String
            Get
                Return ResourceManager.GetString("RP_Artist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_CaptionText() As String
            Get
                Return ResourceManager.GetString("RP_CaptionText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_Comment() As String
            Get
                Return ResourceManager.GetString("RP_Comment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeDefinition() As String
            Get
                Return ResourceManager.GetString("RP_DupeDefinition", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeFileContent() As String
            Get
                Return ResourceManager.GetString("RP_DupeFileContent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeFileExt() As String
            Get
                Return ResourceManager.GetString("RP_DupeFileExt", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeFileName() As String
            Get
                Return ResourceManager.GetString("RP_DupeFileName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeFileSize() As String
            Get
                Return ResourceManager.GetString("RP_DupeFileSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeMailStat() As String
            Get
                Return ResourceManager.GetString("RP_DupeMailStat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeModifiedDate() As String
            Get
                Return ResourceManager.GetString("RP_DupeModifiedDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_DupeStat() As String
            Get
                Return ResourceManager.GetString("RP_DupeStat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ExactContent() As String
            Get
                Return ResourceManager.GetString("RP_ExactContent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_FilterRange() As String
            Get
                Return ResourceManager.GetString("RP_FilterRange", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_From() As String
            Get
                Return ResourceManager.GetString("RP_From", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_Genre() As String
            Get
                Return ResourceManager.GetString("RP_Genre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MP3Session() As String
            Get
                Return ResourceManager.GetString("RP_MP3Session", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MainReport1() As String
            Get
                Return ResourceManager.GetString("RP_MainReport1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MainReport2() As String
            Get
                Return ResourceManager.GetString("RP_MainReport2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MainReport3() As String
            Get
                Return ResourceManager.GetString("RP_MainReport3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MainReport4() As String
            Get
                Return ResourceManager.GetString("RP_MainReport4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MainReport5() As String
            Get
                Return ResourceManager.GetString("RP_MainReport5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MaxFileSize() As String
            Get
                Return ResourceManager.GetString("RP_MaxFileSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_MinFileSize() As String
            Get
                Return ResourceManager.GetString("RP_MinFileSize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ModifiedDate() As String
            Get
                Return ResourceManager.GetString("RP_ModifiedDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ModifiedDate1() As String
            Get
                Return ResourceManager.GetString("RP_ModifiedDate1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ModifiedDate2() As String
            Get
                Return ResourceManager.GetString("RP_ModifiedDate2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ModifiedDate3() As String
            Get
                Return ResourceManager.GetString("RP_ModifiedDate3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ModifiedDate4() As String
            Get
                Return ResourceManager.GetString("RP_ModifiedDate4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_ResultStat() As String
            Get
                Return ResourceManager.GetString("RP_ResultStat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameAlbum() As String
            Get
                Return ResourceManager.GetString("RP_SameAlbum", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameArtist() As String
            Get
                Return ResourceManager.GetString("RP_SameArtist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameAttachment() As String
            Get
                Return ResourceManager.GetString("RP_SameAttachment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameBodySize() As String
            Get
                Return ResourceManager.GetString("RP_SameBodySize", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameComment() As String
            Get
                Return ResourceManager.GetString("RP_SameComment", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameFrom() As String
            Get
                Return ResourceManager.GetString("RP_SameFrom", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameGenre() As String
            Get
                Return ResourceManager.GetString("RP_SameGenre", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameMailBody() As String
            Get
                Return ResourceManager.GetString("RP_SameMailBody", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameReceivedDate() As String
            Get
                Return ResourceManager.GetString("RP_SameReceivedDate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameSongName() As String
            Get
                Return ResourceManager.GetString("RP_SameSongName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameTitle() As String
            Get
                Return ResourceManager.GetString("RP_SameTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameTo() As String
            Get
                Return ResourceManager.GetString("RP_SameTo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameTrackNo() As String
            Get
                Return ResourceManager.GetString("RP_SameTrackNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SameYear() As String
            Get
                Return ResourceManager.GetString("RP_SameYear", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SimilarContent() As String
            Get
                Return ResourceManager.GetString("RP_SimilarContent", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_SongName() As String
            Get
                Return ResourceManager.GetString("RP_SongName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_To() As String
            Get
                Return ResourceManager.GetString("RP_To", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_TrackNo() As String
            Get
                Return ResourceManager.GetString("RP_TrackNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property RP_Year() As String
            Get
                Return ResourceManager.GetString("RP_Year", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SB_InvalidEmail() As String
            Get
                Return ResourceManager.GetString("SB_InvalidEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SMF_CancelButtonClickError() As String
            Get
                Return ResourceManager.GetString("SMF_CancelButtonClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SMF_PatternClickError() As String
            Get
                Return ResourceManager.GetString("SMF_PatternClickError", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_KeepExist1() As String
            Get
                Return ResourceManager.GetString("SM_KeepExist1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_KeepExist2() As String
            Get
                Return ResourceManager.GetString("SM_KeepExist2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_MarkAll1() As String
            Get
                Return ResourceManager.GetString("SM_MarkAll1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_MarkAll2() As String
            Get
                Return ResourceManager.GetString("SM_MarkAll2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_MarkAll3() As String
            Get
                Return ResourceManager.GetString("SM_MarkAll3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SM_WarnMarkAll() As String
            Get
                Return ResourceManager.GetString("SM_WarnMarkAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_CaptionText() As String
            Get
                Return ResourceManager.GetString("SP_CaptionText", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_EmptyPath() As String
            Get
                Return ResourceManager.GetString("SP_EmptyPath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_HomeVersionFunction() As String
            Get
                Return ResourceManager.GetString("SP_HomeVersionFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ItemAll() As String
            Get
                Return ResourceManager.GetString("SP_ItemAll", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ItemImage() As String
            Get
                Return ResourceManager.GetString("SP_ItemImage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ItemMovie() As String
            Get
                Return ResourceManager.GetString("SP_ItemMovie", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ItemMusic() As String
            Get
                Return ResourceManager.GetString("SP_ItemMusic", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_NetworkPath() As String
            Get
                Return ResourceManager.GetString("SP_NetworkPath", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_NetworkPathNotAllowed() As String
            Get
                Return ResourceManager.GetString("SP_NetworkPathNotAllowed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_NoOutlook() As String
            Get
                Return ResourceManager.GetString("SP_NoOutlook", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_PathNotExist() As String
            Get
                Return ResourceManager.GetString("SP_PathNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_PersonalData() As String
            Get
                Return ResourceManager.GetString("SP_PersonalData", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ProtectSystemFolder() As String
            Get
                Return ResourceManager.GetString("SP_ProtectSystemFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_ProtectedFolder() As String
            Get
                Return ResourceManager.GetString("SP_ProtectedFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_RecommendSearch() As String
            Get
                Return ResourceManager.GetString("SP_RecommendSearch", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_SelectAFolder() As String
            Get
                Return ResourceManager.GetString("SP_SelectAFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_SystemFolderProtected() As String
            Get
                Return ResourceManager.GetString("SP_SystemFolderProtected", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_TrialVersionFunction() As String
            Get
                Return ResourceManager.GetString("SP_TrialVersionFunction", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SP_VisitOrderPage() As String
            Get
                Return ResourceManager.GetString("SP_VisitOrderPage", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TF_FieldMissing() As String
            Get
                Return ResourceManager.GetString("TF_FieldMissing", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TF_InvalidEmail() As String
            Get
                Return ResourceManager.GetString("TF_InvalidEmail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VC_AlreadyUpdated() As String
            Get
                Return ResourceManager.GetString("VC_AlreadyUpdated", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VC_Update() As String
            Get
                Return ResourceManager.GetString("VC_Update", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property VC_UpdateCritical() As String
            Get
                Return ResourceManager.GetString("VC_UpdateCritical", resourceCulture)
            End Get
        End Property
    End Module
End Namespace

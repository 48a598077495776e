Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
    Friend Class StringMessages

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Sub New()
        End Sub

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("SFDL.Loader.StringMessages", GetType(StringMessages).Assembly)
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

        Friend Shared ReadOnly Property AppClosingDownloadStillRunningWarningPropmpt() As String
            Get
                Return ResourceManager.GetString("AppClosingDownloadStillRunningWarningPropmpt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppClosingDownloadStillRunningWarningTitle() As String
            Get
                Return ResourceManager.GetString("AppClosingDownloadStillRunningWarningTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppClosingUnRARStillRunningWarningPropmpt() As String
            Get
                Return ResourceManager.GetString("AppClosingUnRARStillRunningWarningPropmpt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property AppClosingUnRARStillRunningWarningTitle() As String
            Get
                Return ResourceManager.GetString("AppClosingUnRARStillRunningWarningTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadCompleteStatusMessage() As String
            Get
                Return ResourceManager.GetString("DownloadCompleteStatusMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadDirectoryNotExistsWarningPrompt() As String
            Get
                Return ResourceManager.GetString("DownloadDirectoryNotExistsWarningPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadDirectoryNotExistsWarningTitle() As String
            Get
                Return ResourceManager.GetString("DownloadDirectoryNotExistsWarningTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadItemCMOpenContainingFolderErrorPrompt() As String
            Get
                Return ResourceManager.GetString("DownloadItemCMOpenContainingFolderErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DownloadItemCMOpenContainingFolderErrorTitle() As String
            Get
                Return ResourceManager.GetString("DownloadItemCMOpenContainingFolderErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("GeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeneralErrorTitle() As String
            Get
                Return ResourceManager.GetString("GeneralErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GeneralTaskCompleteMessage() As String
            Get
                Return ResourceManager.GetString("GeneralTaskCompleteMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property GroupTaskChangePriority() As String
            Get
                Return ResourceManager.GetString("GroupTaskChangePriority", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InstallPathChangedPrompt() As String
            Get
                Return ResourceManager.GetString("InstallPathChangedPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InstallPathChangedTitle() As String
            Get
                Return ResourceManager.GetString("InstallPathChangedTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MarkAllDownloadPackageItemsExistingFilesQuestionPrompt() As String
            Get
                Return ResourceManager.GetString("MarkAllDownloadPackageItemsExistingFilesQuestionPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MarkAllDownloadPackageItemsExistingFilesQuestionTitle() As String
            Get
                Return ResourceManager.GetString("MarkAllDownloadPackageItemsExistingFilesQuestionTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotifyIconBaloonMessageNoDownloadActive() As String
            Get
                Return ResourceManager.GetString("NotifyIconBaloonMessageNoDownloadActive", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotifyIconBaloonStatusMessageETA() As String
            Get
                Return ResourceManager.GetString("NotifyIconBaloonStatusMessageETA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotifyIconBaloonStatusMessageProgress() As String
            Get
                Return ResourceManager.GetString("NotifyIconBaloonStatusMessageProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotifyIconBaloonStatusMessageSpeed() As String
            Get
                Return ResourceManager.GetString("NotifyIconBaloonStatusMessageSpeed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotifyIconBaloonStatusTitle() As String
            Get
                Return ResourceManager.GetString("NotifyIconBaloonStatusTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusAuthError() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusAuthError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusConnectionError() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusConnectionError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusDirectoryNotFound() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusDirectoryNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusDownloadComplete() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusDownloadComplete", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusDownloadComplete_HashInvalid() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusDownloadComplete_HashInvalid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusDownloadComplete_HashValid() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusDownloadComplete_HashValid", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusDownloadRunning() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusDownloadRunning", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusFileAlreadyDownloaded() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusFileAlreadyDownloaded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusFileNameTooLong() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusFileNameTooLong", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusFileNotFound() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusFileNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusFileValdilation() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusFileValdilation", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusInternalServerError() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusInternalServerError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusNotEnoughDiskSpace() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusNotEnoughDiskSpace", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusRetry() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusRetry", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusServerDown() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusServerDown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusServerFull() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusServerFull", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusStopped() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusStopped", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusUnknownError() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusUnknownError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OLVItemStatusWaiting() As String
            Get
                Return ResourceManager.GetString("OLVItemStatusWaiting", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLEncryptetPrompt() As String
            Get
                Return ResourceManager.GetString("OpenSFDLEncryptetPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLEncryptetToolTipMessage() As String
            Get
                Return ResourceManager.GetString("OpenSFDLEncryptetToolTipMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLEncryptetToolTipTitle() As String
            Get
                Return ResourceManager.GetString("OpenSFDLEncryptetToolTipTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLFilesGeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("OpenSFDLFilesGeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLFilesGeneralErrorTitle() As String
            Get
                Return ResourceManager.GetString("OpenSFDLFilesGeneralErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLFilesTaskStartMessage() As String
            Get
                Return ResourceManager.GetString("OpenSFDLFilesTaskStartMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property OpenSFDLSessionsTaskStartMessage() As String
            Get
                Return ResourceManager.GetString("OpenSFDLSessionsTaskStartMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerGroupsActivatedPluginName() As String
            Get
                Return ResourceManager.GetString("PluginManagerGroupsActivatedPluginName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerGroupsDisabledPluginName() As String
            Get
                Return ResourceManager.GetString("PluginManagerGroupsDisabledPluginName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerInstallNewPluginErrorPrompt() As String
            Get
                Return ResourceManager.GetString("PluginManagerInstallNewPluginErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerInstallNewPluginErrorTitle() As String
            Get
                Return ResourceManager.GetString("PluginManagerInstallNewPluginErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerInstallNewPluginSuccessPrompt() As String
            Get
                Return ResourceManager.GetString("PluginManagerInstallNewPluginSuccessPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerOverrideExistingPluginPrompt() As String
            Get
                Return ResourceManager.GetString("PluginManagerOverrideExistingPluginPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerOverrideExistingPluginTitle() As String
            Get
                Return ResourceManager.GetString("PluginManagerOverrideExistingPluginTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerRestartDeniedPrompt() As String
            Get
                Return ResourceManager.GetString("PluginManagerRestartDeniedPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerRestartPrompt() As String
            Get
                Return ResourceManager.GetString("PluginManagerRestartPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginManagerRestartTitle() As String
            Get
                Return ResourceManager.GetString("PluginManagerRestartTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginsLoadingGeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("PluginsLoadingGeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginsLoadingGeneralErrorTitle() As String
            Get
                Return ResourceManager.GetString("PluginsLoadingGeneralErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginsLoadingTaskCompleteMessage() As String
            Get
                Return ResourceManager.GetString("PluginsLoadingTaskCompleteMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PluginsLoadingTaskStartMessage() As String
            Get
                Return ResourceManager.GetString("PluginsLoadingTaskStartMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllCompletedDownloadsPrompt() As String
            Get
                Return ResourceManager.GetString("RemoveAllCompletedDownloadsPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllCompletedDownloadsPrompTitle() As String
            Get
                Return ResourceManager.GetString("RemoveAllCompletedDownloadsPrompTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllDownloadsDownloadStillRunningException() As String
            Get
                Return ResourceManager.GetString("RemoveAllDownloadsDownloadStillRunningException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllDownloadsPrompt() As String
            Get
                Return ResourceManager.GetString("RemoveAllDownloadsPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RemoveAllDownloadsPromptTitle() As String
            Get
                Return ResourceManager.GetString("RemoveAllDownloadsPromptTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetSettingsQuestionPrompt() As String
            Get
                Return ResourceManager.GetString("ResetSettingsQuestionPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetSettingsQuestionTitle() As String
            Get
                Return ResourceManager.GetString("ResetSettingsQuestionTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetSettingsSuccessPrompt() As String
            Get
                Return ResourceManager.GetString("ResetSettingsSuccessPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ResetSettingsSuccessTitle() As String
            Get
                Return ResourceManager.GetString("ResetSettingsSuccessTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsAddUnRARPasswordPrompt() As String
            Get
                Return ResourceManager.GetString("SettingsAddUnRARPasswordPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsAddUnRARPasswordTitle() As String
            Get
                Return ResourceManager.GetString("SettingsAddUnRARPasswordTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsRemoveUnRARPasswordQuestionPrompt() As String
            Get
                Return ResourceManager.GetString("SettingsRemoveUnRARPasswordQuestionPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsRemoveUnRARPasswordQuestionTitle() As String
            Get
                Return ResourceManager.GetString("SettingsRemoveUnRARPasswordQuestionTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsSaveGeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("SettingsSaveGeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsSaveGeneralErrorTitle() As String
            Get
                Return ResourceManager.GetString("SettingsSaveGeneralErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsSaveSuccessPrompt() As String
            Get
                Return ResourceManager.GetString("SettingsSaveSuccessPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SettingsSaveSuccessTitle() As String
            Get
                Return ResourceManager.GetString("SettingsSaveSuccessTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportDefaultComment() As String
            Get
                Return ResourceManager.GetString("SpeedreportDefaultComment", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportDefaultFileInfo() As String
            Get
                Return ResourceManager.GetString("SpeedreportDefaultFileInfo", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportDefaultProvided() As String
            Get
                Return ResourceManager.GetString("SpeedreportDefaultProvided", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportDefaultSpeedMessage() As String
            Get
                Return ResourceManager.GetString("SpeedreportDefaultSpeedMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportTaskCompleted() As String
            Get
                Return ResourceManager.GetString("SpeedreportTaskCompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportTaskCreate() As String
            Get
                Return ResourceManager.GetString("SpeedreportTaskCreate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SpeedreportTaskFailed() As String
            Get
                Return ResourceManager.GetString("SpeedreportTaskFailed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadErrorDownloadDirectoryNotFound() As String
            Get
                Return ResourceManager.GetString("StartDownloadErrorDownloadDirectoryNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadErrorNoSFDLFileLoaded() As String
            Get
                Return ResourceManager.GetString("StartDownloadErrorNoSFDLFileLoaded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadErrorUnRARMissingUserCancel() As String
            Get
                Return ResourceManager.GetString("StartDownloadErrorUnRARMissingUserCancel", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadGeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("StartDownloadGeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadGeneralErrorStatusMessage() As String
            Get
                Return ResourceManager.GetString("StartDownloadGeneralErrorStatusMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadWarningUnRARMissingPrompt() As String
            Get
                Return ResourceManager.GetString("StartDownloadWarningUnRARMissingPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StartDownloadWarningUnRARMissingTitle() As String
            Get
                Return ResourceManager.GetString("StartDownloadWarningUnRARMissingTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusStripMessageETA() As String
            Get
                Return ResourceManager.GetString("StatusStripMessageETA", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusStripMessageSpeedKBs() As String
            Get
                Return ResourceManager.GetString("StatusStripMessageSpeedKBs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StatusStripMessageSpeedMBs() As String
            Get
                Return ResourceManager.GetString("StatusStripMessageSpeedMBs", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopDownloadCompleteEventStatusMessage() As String
            Get
                Return ResourceManager.GetString("StopDownloadCompleteEventStatusMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopDownloadGeneralErrorPrompt() As String
            Get
                Return ResourceManager.GetString("StopDownloadGeneralErrorPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StopDownloadGeneralErrorTitle() As String
            Get
                Return ResourceManager.GetString("StopDownloadGeneralErrorTitle", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARExecutableMissingException() As String
            Get
                Return ResourceManager.GetString("UnRARExecutableMissingException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARExtractingFilesTaskStartMessage() As String
            Get
                Return ResourceManager.GetString("UnRARExtractingFilesTaskStartMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARFileMissingException() As String
            Get
                Return ResourceManager.GetString("UnRARFileMissingException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARNoFileFoundException() As String
            Get
                Return ResourceManager.GetString("UnRARNoFileFoundException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARNoPasswordFoundException() As String
            Get
                Return ResourceManager.GetString("UnRARNoPasswordFoundException", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARNoPasswordNeeded() As String
            Get
                Return ResourceManager.GetString("UnRARNoPasswordNeeded", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskCompledtedWithErrors() As String
            Get
                Return ResourceManager.GetString("UnRARTaskCompledtedWithErrors", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskCompleted() As String
            Get
                Return ResourceManager.GetString("UnRARTaskCompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskCrackingPassword() As String
            Get
                Return ResourceManager.GetString("UnRARTaskCrackingPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskDeleteArchiveFiles() As String
            Get
                Return ResourceManager.GetString("UnRARTaskDeleteArchiveFiles", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskDeleteArchiveFilesCompleted() As String
            Get
                Return ResourceManager.GetString("UnRARTaskDeleteArchiveFilesCompleted", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskExtractingFilesProgress() As String
            Get
                Return ResourceManager.GetString("UnRARTaskExtractingFilesProgress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskFilesFound() As String
            Get
                Return ResourceManager.GetString("UnRARTaskFilesFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnRARTaskPasswordFound() As String
            Get
                Return ResourceManager.GetString("UnRARTaskPasswordFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowsXPWarningPrompt() As String
            Get
                Return ResourceManager.GetString("WindowsXPWarningPrompt", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WindowsXPWarningTitle() As String
            Get
                Return ResourceManager.GetString("WindowsXPWarningTitle", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

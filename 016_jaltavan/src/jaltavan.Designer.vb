<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
Friend Class jaltavan_hk

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Friend Sub New()
        MyBase.New
    End Sub

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("jaltavan.jaltavan-hk", GetType(jaltavan_hk).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set
            resourceCulture = value
        End Set
    End Property

    Friend Shared ReadOnly Property title() As String
        Get
            Return ResourceManager.GetString("title", resourceCulture)
        End Get
    End Property
End Class

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class jaltavan

        Private Shared resourceMan As Global.System.Resources.ResourceManager

        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("jaltavan.jaltavan", GetType(jaltavan).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property

        Friend Shared ReadOnly Property CharterFileNotExist() As String
            Get
                Return ResourceManager.GetString("CharterFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CharterRecordLock() As String
            Get
                Return ResourceManager.GetString("CharterRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChartFileNotExist() As String
            Get
                Return ResourceManager.GetString("ChartFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ChooseBaseline() As String
            Get
                Return ResourceManager.GetString("ChooseBaseline", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CompletionDategreaterStartDate() As String
            Get
                Return ResourceManager.GetString("CompletionDategreaterStartDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlFileNotExist() As String
            Get
                Return ResourceManager.GetString("ControlFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ControlRecordLock() As String
            Get
                Return ResourceManager.GetString("ControlRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CostFileNoExist() As String
            Get
                Return ResourceManager.GetString("CostFileNoExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CostRecordLock() As String
            Get
                Return ResourceManager.GetString("CostRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CPFileNotExist() As String
            Get
                Return ResourceManager.GetString("CPFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CPRecordLock() As String
            Get
                Return ResourceManager.GetString("CPRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DataDirectoryError() As String
            Get
                Return ResourceManager.GetString("DataDirectoryError", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DirectoryNotExist() As String
            Get
                Return ResourceManager.GetString("DirectoryNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DocumentRecordLock() As String
            Get
                Return ResourceManager.GetString("DocumentRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Duration() As String
            Get
                Return ResourceManager.GetString("Duration", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DurationDesc() As String
            Get
                Return ResourceManager.GetString("DurationDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DurationLimit() As String
            Get
                Return ResourceManager.GetString("DurationLimit", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptyCompanyName() As String
            Get
                Return ResourceManager.GetString("EmptyCompanyName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property EmptyName() As String
            Get
                Return ResourceManager.GetString("EmptyName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Expired() As String
            Get
                Return ResourceManager.GetString("Expired", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ExportSuccess() As String
            Get
                Return ResourceManager.GetString("ExportSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property FileNotExist() As String
            Get
                Return ResourceManager.GetString("FileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property HighlightLastCol() As String
            Get
                Return ResourceManager.GetString("HighlightLastCol", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ImportSuccess() As String
            Get
                Return ResourceManager.GetString("ImportSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InputNumericHours() As String
            Get
                Return ResourceManager.GetString("InputNumericHours", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InstallationProblem() As String
            Get
                Return ResourceManager.GetString("InstallationProblem", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidEmailAddress() As String
            Get
                Return ResourceManager.GetString("InvalidEmailAddress", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidEmailAddressforRegister() As String
            Get
                Return ResourceManager.GetString("InvalidEmailAddressforRegister", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidSerialNumber() As String
            Get
                Return ResourceManager.GetString("InvalidSerialNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidTaskDependency() As String
            Get
                Return ResourceManager.GetString("InvalidTaskDependency", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property InvalidUserName() As String
            Get
                Return ResourceManager.GetString("InvalidUserName", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IssueFileNotExist() As String
            Get
                Return ResourceManager.GetString("IssueFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IssueRecordLock() As String
            Get
                Return ResourceManager.GetString("IssueRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property IsTempSerialNumber() As String
            Get
                Return ResourceManager.GetString("IsTempSerialNumber", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Lanauage() As String
            Get
                Return ResourceManager.GetString("Lanauage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LanguageDesc() As String
            Get
                Return ResourceManager.GetString("LanguageDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LessonRecordLock() As String
            Get
                Return ResourceManager.GetString("LessonRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LockUser() As String
            Get
                Return ResourceManager.GetString("LockUser", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property LogoutUnSuccess() As String
            Get
                Return ResourceManager.GetString("LogoutUnSuccess", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingPassword() As String
            Get
                Return ResourceManager.GetString("MissingPassword", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingRemoteHost() As String
            Get
                Return ResourceManager.GetString("MissingRemoteHost", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property MissingUserID() As String
            Get
                Return ResourceManager.GetString("MissingUserID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoInternetConnection() As String
            Get
                Return ResourceManager.GetString("NoInternetConnection", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveChart() As String
            Get
                Return ResourceManager.GetString("NoRightSaveChart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveCharter() As String
            Get
                Return ResourceManager.GetString("NoRightSaveCharter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveControl() As String
            Get
                Return ResourceManager.GetString("NoRightSaveControl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveCost() As String
            Get
                Return ResourceManager.GetString("NoRightSaveCost", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveCP() As String
            Get
                Return ResourceManager.GetString("NoRightSaveCP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveIssue() As String
            Get
                Return ResourceManager.GetString("NoRightSaveIssue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveLesson() As String
            Get
                Return ResourceManager.GetString("NoRightSaveLesson", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveRC() As String
            Get
                Return ResourceManager.GetString("NoRightSaveRC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoRightSaveRisk() As String
            Get
                Return ResourceManager.GetString("NoRightSaveRisk", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NoSelfTaskDependency() As String
            Get
                Return ResourceManager.GetString("NoSelfTaskDependency", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotFoundTaskDependency() As String
            Get
                Return ResourceManager.GetString("NotFoundTaskDependency", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotProjectDirectory() As String
            Get
                Return ResourceManager.GetString("NotProjectDirectory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Password() As String
            Get
                Return ResourceManager.GetString("Password", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PasswordDesc() As String
            Get
                Return ResourceManager.GetString("PasswordDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PlsSavechart() As String
            Get
                Return ResourceManager.GetString("PlsSavechart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PlsSaveTeamFile() As String
            Get
                Return ResourceManager.GetString("PlsSaveTeamFile", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrivateKey() As String
            Get
                Return ResourceManager.GetString("PrivateKey", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property PrivateKeyDesc() As String
            Get
                Return ResourceManager.GetString("PrivateKeyDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property project() As String
            Get
                Return ResourceManager.GetString("project", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Project_ID() As String
            Get
                Return ResourceManager.GetString("Project_ID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Project_IDDesc() As String
            Get
                Return ResourceManager.GetString("Project_IDDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectCompletionDate() As String
            Get
                Return ResourceManager.GetString("ProjectCompletionDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectCompletionDateDesc() As String
            Get
                Return ResourceManager.GetString("ProjectCompletionDateDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property projectID() As String
            Get
                Return ResourceManager.GetString("projectID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectIDExist() As String
            Get
                Return ResourceManager.GetString("ProjectIDExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectIDMissing() As String
            Get
                Return ResourceManager.GetString("ProjectIDMissing", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectNotOpen() As String
            Get
                Return ResourceManager.GetString("ProjectNotOpen", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectStartDate() As String
            Get
                Return ResourceManager.GetString("ProjectStartDate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ProjectStartDateDesc() As String
            Get
                Return ResourceManager.GetString("ProjectStartDateDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property QuitSaveMessage() As String
            Get
                Return ResourceManager.GetString("QuitSaveMessage", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RCFileNotExist() As String
            Get
                Return ResourceManager.GetString("RCFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RCRecordLock() As String
            Get
                Return ResourceManager.GetString("RCRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RiskFileNotExist() As String
            Get
                Return ResourceManager.GetString("RiskFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RiskRecordLock() As String
            Get
                Return ResourceManager.GetString("RiskRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Role() As String
            Get
                Return ResourceManager.GetString("Role", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property RoleDesc() As String
            Get
                Return ResourceManager.GetString("RoleDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SelectTask() As String
            Get
                Return ResourceManager.GetString("SelectTask", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerLoc() As String
            Get
                Return ResourceManager.GetString("ServerLoc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property ServerLocDesc() As String
            Get
                Return ResourceManager.GetString("ServerLocDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SOWFileNotExist() As String
            Get
                Return ResourceManager.GetString("SOWFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SOWRecordLock() As String
            Get
                Return ResourceManager.GetString("SOWRecordLock", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Stakeholder() As String
            Get
                Return ResourceManager.GetString("Stakeholder", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property StakeholderDesc() As String
            Get
                Return ResourceManager.GetString("StakeholderDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property SummaryNotFound() As String
            Get
                Return ResourceManager.GetString("SummaryNotFound", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property TaskDependency() As String
            Get
                Return ResourceManager.GetString("TaskDependency", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property title() As String
            Get
                Return ResourceManager.GetString("title", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableLoadSummary() As String
            Get
                Return ResourceManager.GetString("UnableLoadSummary", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableReadDirectory() As String
            Get
                Return ResourceManager.GetString("UnableReadDirectory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableReadExpecteddate() As String
            Get
                Return ResourceManager.GetString("UnableReadExpecteddate", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableReadRegistry() As String
            Get
                Return ResourceManager.GetString("UnableReadRegistry", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveChart() As String
            Get
                Return ResourceManager.GetString("UnableSaveChart", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveCharter() As String
            Get
                Return ResourceManager.GetString("UnableSaveCharter", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveControl() As String
            Get
                Return ResourceManager.GetString("UnableSaveControl", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveCost() As String
            Get
                Return ResourceManager.GetString("UnableSaveCost", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveCP() As String
            Get
                Return ResourceManager.GetString("UnableSaveCP", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveIssue() As String
            Get
                Return ResourceManager.GetString("UnableSaveIssue", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveRC() As String
            Get
                Return ResourceManager.GetString("UnableSaveRC", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveRisk() As String
            Get
                Return ResourceManager.GetString("UnableSaveRisk", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveSOW() As String
            Get
                Return ResourceManager.GetString("UnableSaveSOW", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableSaveWBS() As String
            Get
                Return ResourceManager.GetString("UnableSaveWBS", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableToLogin() As String
            Get
                Return ResourceManager.GetString("UnableToLogin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableToUpdateDataDirectory() As String
            Get
                Return ResourceManager.GetString("UnableToUpdateDataDirectory", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UnableToUpdateSkin() As String
            Get
                Return ResourceManager.GetString("UnableToUpdateSkin", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserDisabled() As String
            Get
                Return ResourceManager.GetString("UserDisabled", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserID() As String
            Get
                Return ResourceManager.GetString("UserID", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserIDDesc() As String
            Get
                Return ResourceManager.GetString("UserIDDesc", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property UserIDPasswordNotMatch() As String
            Get
                Return ResourceManager.GetString("UserIDPasswordNotMatch", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WBSFileNotExist() As String
            Get
                Return ResourceManager.GetString("WBSFileNotExist", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property WBSRecordLock() As String
            Get
                Return ResourceManager.GetString("WBSRecordLock", resourceCulture)
            End Get
        End Property
    End Class
End Namespace

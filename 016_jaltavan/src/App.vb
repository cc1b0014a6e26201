''' <summary>
''' Application-wide values shared across forms: title text, current project name, path and role, a
''' user-ID message, connection flag, mode and main form.
''' </summary>
Module App
    Public gtxt_Title As String = "Real Project"
    Public gtxt_ProjectName As String
    Public gtxt_ProjectPath As String
    Public gtxt_ProjectRole As String
    Public gtxt_MainExist As Boolean
    Public gtxt_useridempty As String = "User ID is empty"
    Public gtxt_CurrentMode As String = "Offline"
    Public bConnected As Boolean = False
    Public frmMain As frmMainForm
End Module

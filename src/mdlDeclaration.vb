''' <summary>
''' Holds program-wide state as public module fields: the device connection status, folder paths for
''' device lists, sync markers and quote exports, branch identity, and change flags that other code
''' can read and set.
''' </summary>
Module mdlDeclaration

    ''' <summary>
    ''' Members take the values 0 to 4 in the order listed.
    ''' </summary>
    Public Enum DeviceConnStatus
        ProgramStart
        JustDisconnected
        Disconnected
        NewConnection
        Connected
    End Enum

    Public g_strConnectionString As String = ""

    Public g_strDeviceMasterListDir As String
    Public g_strDeviceIndicateSyncDir As String

    ''' <summary>
    ''' Begins as ProgramStart, value 0.
    ''' </summary>
    Public g_DeviceSynchronised As DeviceConnStatus = DeviceConnStatus.ProgramStart
    Public g_blnHasStatusStripChanged As Boolean = False
    Public g_blnHasNewSyncFile As Boolean = False

    Public g_strExportQuotesDir As String = ""
    Public g_strExportQuoteDetailsDir As String = ""

    Public g_intBranchID As Integer = 1
    Public g_strBranchDesc As String = ""
    Public g_intGarneTecID As Integer = 0

    Public Const g_strAppSettingFileName As String = "AppSettings.xml"
    Public Const g_AdminPassword As String = "<ADMIN_PASSWORD>"

End Module

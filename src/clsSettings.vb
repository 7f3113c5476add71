Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' The program's settings, kept in g_strAppSettingFileName (AppSettings.xml) in the current
''' directory. The device folders are paths on the mobile device.
''' </summary>
Public Class clsSettings

    Public Property SQLConnectionString As String = ""
    Public Property IndicateSyncDir As String = "\My Documents\NewData"
    Public Property MasterListDir As String = "\My Documents\MasterList"
    Public Property ExportQuotestDir As String = "\My Documents\Export\Quotes"
    Public Property ExportQuoteDetailsDir As String = "\My Documents\Export\QuoteDetails"
    Public Property BranchID As Integer = 1
    Public Property BranchDesc As String = ""
    Public Property GarneTecID As Integer = 0

    ''' <summary>
    ''' A missing file gives the defaults above; an empty connection string then fails to connect
    ''' and Main asks for one.
    ''' </summary>
    Public Shared Function LoadSettings() As clsSettings
        If Not File.Exists(g_strAppSettingFileName) Then Return New clsSettings
        Using objReader As New StreamReader(g_strAppSettingFileName)
            Return CType(New XmlSerializer(GetType(clsSettings)).Deserialize(objReader), clsSettings)
        End Using
    End Function

    Public Sub SaveSettings()
        Using objWriter As New StreamWriter(g_strAppSettingFileName, False)
            Dim xsSettings As New XmlSerializer(GetType(clsSettings))
            xsSettings.Serialize(objWriter, Me)
        End Using
    End Sub

End Class

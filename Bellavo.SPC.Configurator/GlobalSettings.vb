' Holds the application's settings as one shared instance, grouped into nested structures, and
' moves that instance to and from an XML file with XmlSerializer. Callers read and change the
' shared object through Values. LoadFromXML swaps in a freshly deserialized object, and SaveXML
' writes the current one back.
Imports System.Xml.Serialization

Public Class GlobalSettings
    Public AutoUpdate As AutoUpdateStruct
    Public Generali As GeneraliStruct
    Public ServerConnection As ServerConnectionStruct
    Public Notify As NotifyStruct
    Public AttivazioneServizi As AttivazioneServiziStruct

#Region "Inner classes"
    Public Structure AutoUpdateStruct
        Public RemotePath As String
        Public UpdateFileName As String
        Public UseSSL As Boolean
    End Structure

    Public Structure GeneraliStruct
        Public CodiceAzienda As String
        Public Password As String
        Public PathFolders As String
        Public CreateFolders As Boolean
        ''' <summary>
        ''' Intervallo di verifica dei servizi (minuti)
        ''' </summary>
        Public IntervalloVerifica As Integer
        Public CheckDataOnStartup As Boolean
        Public HideOnTraybar As Boolean
    End Structure

    Public Structure NotifyStruct
        Public AlertOnErrors As Boolean
        Public AlertOnSendOrders As Boolean
        Public AlertOnOrderChangeStatus As Boolean
        Public AlertOnOrderDownloaded As Boolean
        Public AlertOnDDTDownloaded As Boolean
        Public AlertOnListinoDownloaded As Boolean
    End Structure

    Public Structure ServerConnectionStruct
        Public URLWebservice As String
        Public UseSSL As Boolean
        Public UseProxy As Boolean
        Public ProxyServer As String
        Public ProxyPort As Integer
        Public UseProxyUser As Boolean
        Public ProxyUser As String
        Public ProxyPassword As String
    End Structure

    Public Structure AttivazioneServiziStruct
        ''' <summary>
        ''' Members declared with Dim inside a Structure are Public, so XmlSerializer writes and
        ''' reads these flags like the other groups' fields.
        ''' </summary>
        Dim DownloadDDTService As Boolean
        Dim SendOrdersService As Boolean
        Dim DownloadOrdersService As Boolean
        Dim DownloadListiniService As Boolean
        Dim SendCodificaService As Boolean
    End Structure

#End Region

    ''' <summary>
    ''' Values returns this default instance until a file is loaded.
    ''' </summary>
    Private Shared m_Value As New GlobalSettings

    Public Shared ReadOnly Property Values() As GlobalSettings
        Get
            Return m_Value
        End Get
    End Property

    Public Shared Sub LoadFromXML(ByVal fileName As String)
        Using fs As New IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
            Dim xs As New XmlSerializer(GetType(GlobalSettings))

            ' The assignment runs only after deserialization succeeds, so a missing file or
            ' malformed XML throws and leaves the current settings in place. References taken
            ' earlier from Values still point to the replaced object.
            m_Value = DirectCast(xs.Deserialize(fs), GlobalSettings)
        End Using
    End Sub

    Public Shared Sub SaveXML(ByVal fileName As String)
        ' FileMode.Create truncates an existing file before writing, or creates it if absent.
        Using fs As New IO.FileStream(fileName, IO.FileMode.Create)
            Dim xs As New XmlSerializer(GetType(GlobalSettings))

            xs.Serialize(fs, m_Value)
        End Using
    End Sub
End Class

' Wraps the generated SPC web-service proxy so that callers get a client already pointed at the
' configured URL, with SSL certificate checking and an optional proxy set up in the constructor.
' Most calls add the company code from the global settings and reduce file paths to bare file
' names before forwarding. Each call returns the service's integer result, with messages and data
' coming back through ByRef parameters. Order uploads are zipped first when they are large enough.
' Construct the object, make calls, then Dispose it to release the proxy.
Imports Bellavo.SPC.Configurator

Public Class ServiceInterface
    Implements IDisposable

    ''' <summary>
    ''' Set once in the constructor, used by every service method, and released in Dispose.
    ''' </summary>
    Private m_Service As Client.WS.SPC_WebService = Nothing

    Public Sub New()
        ' Nothing and the empty string are both rejected, so a proxy is never built without an
        ' endpoint.
        If GlobalSettings.Values.ServerConnection.URLWebservice Is Nothing OrElse _
            GlobalSettings.Values.ServerConnection.URLWebservice = "" Then
            Throw New Exception("Webservice URL not valid")
        End If
        m_Service = New WS.SPC_WebService()
        m_Service.Url = GlobalSettings.Values.ServerConnection.URLWebservice
        ' SSL
        If GlobalSettings.Values.ServerConnection.UseSSL Then
            ' The ServicePointManager callback is process-wide, so it applies to every HTTPS
            ' connection in the application, not only to this instance, and it stays in place
            ' after Dispose.
            System.Net.ServicePointManager.ServerCertificateValidationCallback = New System.Net.Security.RemoteCertificateValidationCallback(AddressOf Me.ValidateCertificate)
        End If
        ' Proxy (when needed)
        If GlobalSettings.Values.ServerConnection.UseProxy Then
            m_Service.Proxy = New System.Net.WebProxy( _
                GlobalSettings.Values.ServerConnection.ProxyServer, _
                GlobalSettings.Values.ServerConnection.ProxyPort)
            If GlobalSettings.Values.ServerConnection.UseProxyUser Then
                Dim rj As ValtaNex.Framework.Security.Cryptography.Rijndael = New ValtaNex.Framework.Security.Cryptography.Rijndael()
                Dim domain As String
                Dim user As String
                If GlobalSettings.Values.ServerConnection.ProxyUser.IndexOf("\") > 0 Then
                    domain = GlobalSettings.Values.ServerConnection.ProxyUser.Substring(0, GlobalSettings.Values.ServerConnection.ProxyUser.IndexOf("\"))
                    user = GlobalSettings.Values.ServerConnection.ProxyUser.Replace(domain & "\", "")
                Else
                    user = GlobalSettings.Values.ServerConnection.ProxyUser
                    domain = ""
                End If
                ' Both branches decrypt the stored proxy password with the Rijndael helper; only
                ' the three-argument form passes a domain.
                If domain <> "" Then
                    m_Service.Proxy.Credentials = New System.Net.NetworkCredential( _
                        user, _
                        rj.DecryptString(GlobalSettings.Values.ServerConnection.ProxyPassword), _
                        domain)
                Else
                    m_Service.Proxy.Credentials = New System.Net.NetworkCredential( _
                        user, _
                        rj.DecryptString(GlobalSettings.Values.ServerConnection.ProxyPassword))
                End If
            Else
                ' With no configured proxy user, the proxy authenticates with the current user's
                ' default credentials.
                m_Service.Proxy.Credentials = System.Net.CredentialCache.DefaultCredentials
            End If
        End If
    End Sub

#Region "IDisposable Support"
    ' Per rilevare chiamate ridondanti
    Private disposedValue As Boolean = False
    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only an explicit Dispose releases the managed proxy; a second call does nothing because
        ' disposedValue is already set.
        If Not Me.disposedValue Then
            If disposing Then
                If m_Service IsNot Nothing Then
                    m_Service.Dispose()
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "

    ' Questo codice è aggiunto da Visual Basic per implementare in modo corretto il modello Disposable.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

#Region "Servizio"

    Private Function ValidateCertificate( _
        ByVal sender As Object, _
        ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, _
        ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
        ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
        ' The certificate is accepted only when the SSL stack reported no policy errors, such as a
        ' name mismatch or an untrusted chain.
        Return (sslPolicyErrors = System.Net.Security.SslPolicyErrors.None)
    End Function

    ''' <summary>
    ''' Credentials are forwarded as given, without the company code.
    ''' </summary>
    Public Function Athenticate(ByVal codiceCliente As String, ByVal password As String, ByRef errorMessage As String) As Integer
        Return m_Service.Athenticate(codiceCliente, password, errorMessage)
    End Function

    Public Function Ordine_Upload(ByVal filePath As String, ByRef errorMessage As String) As Integer
        Dim content() As Byte
        Dim fileName As String
        Dim hasZip As Boolean = False
        fileName = IO.Path.GetFileNameWithoutExtension(filePath)
        ' The base name must contain an underscore: "ORD_123" gives "123" at index 1, while a name
        ' without one throws before the file is read.
        fileName = fileName.Split("_"c)(1)
        content = My.Computer.FileSystem.ReadAllBytes(filePath)
        ' Files at or above the shared minimum length are zipped as one entry named after the
        ' file, and hasZip tells the service so; smaller files go raw. Either way, the service
        ' receives the full file name with its extension.
        If content.Length >= Common.MINIMUM_DOCUMENT_COMPRESSION_LENGTH Then
            content = ZIPManager.Compress(IO.Path.GetFileName(filePath), content)
            hasZip = True
        End If
        Return m_Service.Ordine_Upload(IO.Path.GetFileName(filePath), content, hasZip, errorMessage)
    End Function
    Public Function Ordine_CheckProcessed(ByVal filePath As String, ByRef status As Integer, ByRef errorMessage As String) As Integer
        ' This call and the ones below add the configured company code and identify documents by
        ' file name only.
        Return m_Service.Ordine_CheckProcessed(GlobalSettings.Values.Generali.CodiceAzienda, IO.Path.GetFileName(filePath), status, errorMessage)
    End Function
    Public Function Ordine_CheckLoaded(ByVal filePath As String, ByRef status As Integer, ByRef numOrdiniSAP() As String, ByRef errorMessages() As String) As Integer
        Return m_Service.Ordine_CheckLoaded(GlobalSettings.Values.Generali.CodiceAzienda, IO.Path.GetFileName(filePath), status, numOrdiniSAP, errorMessages)
    End Function
    Public Function Ordini_DownloadList(ByRef numOrdini() As String, ByRef tokenOrdini() As String, ByRef numOrdiniSap() As String, ByRef errorMessage As String) As Integer
        Return m_Service.Ordini_DownloadList(GlobalSettings.Values.Generali.CodiceAzienda, numOrdini, tokenOrdini, numOrdiniSap, errorMessage)
    End Function
    ''' <summary>
    ''' Downloads are keyed by SAP order number, while Ordine_SetDownloaded takes a token;
    ''' Ordini_DownloadList returns arrays of both.
    ''' </summary>
    Public Function Ordine_Download(ByVal numOrdineSAP As String, ByRef content() As Byte, ByRef fileName As String, ByRef errorMessage As String) As Integer
        Return m_Service.Ordine_Download(GlobalSettings.Values.Generali.CodiceAzienda, numOrdineSAP, content, fileName, errorMessage)
    End Function
    Public Function Ordine_SetDownloaded(ByVal tokenOrdine As String, ByRef errorMessage As String) As Integer
        Return m_Service.Ordine_SetDownloaded(GlobalSettings.Values.Generali.CodiceAzienda, tokenOrdine, errorMessage)
    End Function

    ''' <summary>
    ''' DDT files are listed, fetched and marked as downloaded by file name.
    ''' </summary>
    Public Function DDT_DownloadList(ByRef files() As String, ByRef errorMessage As String) As Integer
        Return m_Service.DDT_DownloadList(GlobalSettings.Values.Generali.CodiceAzienda, files, errorMessage)
    End Function
    Public Function DDT_Download(ByVal fileName As String, ByRef content() As Byte, ByRef errorMessage As String) As Integer
        Return m_Service.DDT_Download(GlobalSettings.Values.Generali.CodiceAzienda, fileName, content, errorMessage)
    End Function
    Public Function DDT_SetDownloaded(ByVal fileName As String, ByRef errorMessage As String) As Integer
        Return m_Service.DDT_SetDownloaded(GlobalSettings.Values.Generali.CodiceAzienda, fileName, errorMessage)
    End Function

#End Region

End Class

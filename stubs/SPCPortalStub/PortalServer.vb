''' <summary>
''' STAND-IN for the supplier's SOAP portal that the client's WS.SPC_WebService calls, which can't
''' be had here. It answers the ten operations (SOAP 1.1, document/literal, namespace
''' http://tempuri.org/) at /spcwebservice/spc_webservice.asmx from files in a data folder, and
''' serves the update files for the updater under /spcautoupdate/ from the data folder's
''' spcautoupdate/. It listens on 127.0.0.1 only.
''' Start: mono SPCPortalStub.exe &lt;port&gt; &lt;data folder&gt;
''' Data folder: clienti.txt ("CODE;password" a line), CODE/ricevuti/ (orders received),
''' CODE/ordini/ (orders to download, named ORDERNUMBER_SAPNUMBER.ext), CODE/ddt/ (DDT to download),
''' sap_counter.txt (last SAP number given).
''' </summary>
Public Class PortalServer

    Private Const SOAP_NS As String = "http://schemas.xmlsoap.org/soap/envelope/"
    Private Const SERVICE_NS As String = "http://tempuri.org/"

    Private ReadOnly m_Listener As New Net.HttpListener
    Private ReadOnly m_DataFolder As String

    Public Shared Sub Main(ByVal args() As String)
        Dim server As New PortalServer(CInt(args(0)), args(1))
        Console.WriteLine("SPC portal stand-in on http://127.0.0.1:" & args(0) & "/ with data in " & args(1))
        server.Serve()
    End Sub

    Public Sub New(ByVal port As Integer, ByVal dataFolder As String)
        m_DataFolder = Path.GetFullPath(dataFolder)
        m_Listener.Prefixes.Add("http://127.0.0.1:" & port & "/")
        m_Listener.Start()
    End Sub

    ''' <summary>
    ''' Answers requests one at a time until the listener is stopped.
    ''' </summary>
    Public Sub Serve()
        Do While m_Listener.IsListening
            Dim context As Net.HttpListenerContext
            Try
                context = m_Listener.GetContext()
            Catch ex As Exception
                Exit Do
            End Try
            Try
                If context.Request.HttpMethod = "GET" AndAlso context.Request.Url.AbsolutePath.StartsWith("/spcautoupdate/") Then
                    ServeUpdateFile(context)
                Else
                    ServeSoap(context)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.ToString)
            Finally
                context.Response.Close()
            End Try
        Loop
    End Sub

    Public Sub [Stop]()
        m_Listener.Close()
    End Sub

    Private Sub ServeUpdateFile(ByVal context As Net.HttpListenerContext)
        Dim filePath As String = Path.Combine(Path.Combine(m_DataFolder, "spcautoupdate"), Path.GetFileName(context.Request.Url.AbsolutePath))
        If File.Exists(filePath) Then
            Dim content() As Byte = File.ReadAllBytes(filePath)
            context.Response.OutputStream.Write(content, 0, content.Length)
        Else
            context.Response.StatusCode = 404
        End If
    End Sub

    Private Sub ServeSoap(ByVal context As Net.HttpListenerContext)
        Dim request As New XmlDocument
        request.Load(context.Request.InputStream)
        Dim body As XmlNode = request.GetElementsByTagName("Body", SOAP_NS)(0)
        Dim operation As XmlElement = body.SelectSingleNode("*")
        Dim results As List(Of KeyValuePair(Of String, Object)) = Nothing
        Dim fault As String = Nothing
        Try
            results = Answer(operation)
        Catch ex As Exception
            fault = ex.Message
        End Try

        context.Response.ContentType = "text/xml; charset=utf-8"
        If fault IsNot Nothing Then context.Response.StatusCode = 500
        Using w As XmlWriter = XmlWriter.Create(context.Response.OutputStream, New XmlWriterSettings With {.Encoding = New Text.UTF8Encoding(False)})
            w.WriteStartElement("soap", "Envelope", SOAP_NS)
            w.WriteStartElement("Body", SOAP_NS)
            If fault IsNot Nothing Then
                w.WriteStartElement("Fault", SOAP_NS)
                w.WriteElementString("faultcode", "soap:Server")
                w.WriteElementString("faultstring", fault)
                w.WriteEndElement()
            Else
                w.WriteStartElement(operation.LocalName & "Response", SERVICE_NS)
                For Each result As KeyValuePair(Of String, Object) In results
                    WriteValue(w, result.Key, result.Value)
                Next
                w.WriteEndElement()
            End If
            w.WriteEndElement()
            w.WriteEndElement()
        End Using
    End Sub

    Private Shared Sub WriteValue(ByVal w As XmlWriter, ByVal name As String, ByVal value As Object)
        If value Is Nothing Then Return
        w.WriteStartElement(name, SERVICE_NS)
        If TypeOf value Is String() Then
            For Each item As String In DirectCast(value, String())
                w.WriteElementString("string", SERVICE_NS, item)
            Next
        ElseIf TypeOf value Is Byte() Then
            w.WriteString(Convert.ToBase64String(DirectCast(value, Byte())))
        Else
            w.WriteString(value.ToString)
        End If
        w.WriteEndElement()
    End Sub

    ''' <summary>
    ''' The return value first, then the ByRef values in the order of the client's parameters.
    ''' </summary>
    Private Function Answer(ByVal operation As XmlElement) As List(Of KeyValuePair(Of String, Object))
        Dim arg As Func(Of String, String) = Function(name) If(operation(name, SERVICE_NS) Is Nothing, "", operation(name, SERVICE_NS).InnerText)
        Dim code As String = Path.GetFileName(arg("codiceCliente"))
        Dim message As String = ""
        Dim result As Integer
        Dim values As New List(Of KeyValuePair(Of String, Object))
        Dim add As Action(Of String, Object) = Sub(name, value) values.Add(New KeyValuePair(Of String, Object)(name, value))

        Select Case operation.LocalName
            Case "Athenticate"
                result = Athenticate(code, arg("password"), message)
                add("errorMessage", message)
            Case "Ordine_Upload"
                result = OrdineUpload(Path.GetFileName(arg("fileName")), Convert.FromBase64String(arg("content")), XmlConvert.ToBoolean(arg("isCompressed")), message)
                add("errorMessage", message)
            Case "Ordine_CheckProcessed"
                result = If(File.Exists(ReceivedFile(code, arg("fileName"))), 1, 0)
                If result = 0 Then message = "File '" & arg("fileName") & "' non ricevuto"
                add("status", result)
                add("errorMessage", message)
            Case "Ordine_CheckLoaded"
                Dim globalStatus As Integer
                Dim numOrdiniSAP() As String = Nothing
                Dim errorMessages() As String = Nothing
                result = OrdineCheckLoaded(code, arg("fileName"), globalStatus, numOrdiniSAP, errorMessages)
                add("globalStatus", globalStatus)
                add("numOrdiniSAP", numOrdiniSAP)
                add("errorMessages", errorMessages)
            Case "Ordini_DownloadList"
                Dim names() As String = ListFiles(code, "ordini")
                add("numOrdini", names.Select(Function(n) Path.GetFileNameWithoutExtension(n).Split("_"c)(0)).ToArray)
                add("tokenOrdini", names)
                add("numOrdiniSap", names.Select(Function(n) Path.GetFileNameWithoutExtension(n).Split("_"c).Last).ToArray)
                add("errorMessage", message)
                result = 1
            Case "Ordine_Download"
                Dim name As String = ListFiles(code, "ordini").FirstOrDefault(Function(n) Path.GetFileNameWithoutExtension(n).EndsWith("_" & arg("numSapOrdine")))
                add("content", If(name Is Nothing, Nothing, Zip(Path.Combine(CustomerFolder(code, "ordini"), name))))
                add("fileName", name)
                result = DownloadResult(name, "Ordine SAP '" & arg("numSapOrdine") & "' non trovato", message)
                add("errorMessage", message)
            Case "Ordine_SetDownloaded"
                result = SetDownloaded(code, "ordini", arg("tokenOrdine"), message)
                add("errorMessage", message)
            Case "DDT_DownloadList"
                add("files", ListFiles(code, "ddt"))
                add("errorMessage", message)
                result = 1
            Case "DDT_Download"
                Dim name As String = ListFiles(code, "ddt").FirstOrDefault(Function(n) n = arg("fileName"))
                add("content", If(name Is Nothing, Nothing, Zip(Path.Combine(CustomerFolder(code, "ddt"), name))))
                result = DownloadResult(name, "DDT '" & arg("fileName") & "' non trovato", message)
                add("errorMessage", message)
            Case "DDT_SetDownloaded"
                result = SetDownloaded(code, "ddt", arg("fileName"), message)
                add("errorMessage", message)
            Case Else
                Throw New Exception("Operazione sconosciuta: " & operation.LocalName)
        End Select
        values.Insert(0, New KeyValuePair(Of String, Object)(operation.LocalName & "Result", result))
        Return values
    End Function

    ''' <summary>
    ''' The password comes as the client stores it, encrypted with Rijndael.
    ''' </summary>
    Private Function Athenticate(ByVal code As String, ByVal password As String, ByRef message As String) As Integer
        Dim expected As String = CustomerPassword(code)
        Dim given As String = ""
        Try
            given = New ValtaNex.Framework.Security.Cryptography.Rijndael().DecryptString(password)
        Catch ex As Exception
        End Try
        If expected IsNot Nothing AndAlso expected = given Then Return 1
        message = "Codice cliente o password non validi"
        Return 0
    End Function

    ''' <summary>
    ''' The customer is the part of the file name before the first "_".
    ''' </summary>
    Private Function OrdineUpload(ByVal fileName As String, ByVal content() As Byte, ByVal isCompressed As Boolean, ByRef message As String) As Integer
        Dim code As String = fileName.Split("_"c)(0)
        If CustomerPassword(code) Is Nothing Then
            message = "Cliente '" & code & "' sconosciuto"
            Return 0
        End If
        If content.Length = 0 Then
            message = "File '" & fileName & "' vuoto"
            Return 0
        End If
        If isCompressed Then
            Using zip As New ICSharpCode.SharpZipLib.Zip.ZipInputStream(New MemoryStream(content)), unzipped As New MemoryStream
                zip.GetNextEntry()
                zip.CopyTo(unzipped)
                content = unzipped.ToArray
            End Using
        End If
        Directory.CreateDirectory(CustomerFolder(code, "ricevuti"))
        File.WriteAllBytes(ReceivedFile(code, fileName), content)
        Return 1
    End Function

    ''' <summary>
    ''' Each non-blank line of the received file is an order whose first ";" field is the
    ''' customer's order number. globalStatus: 2 all loaded, 1 some, -1 none.
    ''' </summary>
    Private Function OrdineCheckLoaded(ByVal code As String, ByVal fileName As String, ByRef globalStatus As Integer, ByRef numOrdiniSAP() As String, ByRef errorMessages() As String) As Integer
        If Not File.Exists(ReceivedFile(code, fileName)) Then
            errorMessages = New String() {"File '" & fileName & "' non ricevuto"}
            Return 0
        End If
        Dim lines() As String = File.ReadAllLines(ReceivedFile(code, fileName))
        Dim sap As New List(Of String)
        Dim errors As New List(Of String)
        For i As Integer = 0 To lines.Length - 1
            If lines(i).Trim = "" Then Continue For
            If lines(i).Split(";"c)(0).Trim = "" Then
                sap.Add("")
                errors.Add("numero ordine mancante alla riga " & (i + 1))
            Else
                sap.Add(NextSapNumber())
                errors.Add("")
            End If
        Next
        Dim loaded As Integer = errors.Where(Function(e) e = "").Count
        If errors.Count = 0 Then errors.Add("nessun ordine nel file")
        globalStatus = If(loaded = 0, -1, If(loaded = sap.Count, 2, 1))
        numOrdiniSAP = sap.ToArray
        errorMessages = errors.ToArray
        Return 1
    End Function

    Private Shared Function DownloadResult(ByVal name As String, ByVal notFound As String, ByRef message As String) As Integer
        If name IsNot Nothing Then Return 1
        message = notFound
        Return 0
    End Function

    Private Function SetDownloaded(ByVal code As String, ByVal kind As String, ByVal name As String, ByRef message As String) As Integer
        Dim source As String = Path.Combine(CustomerFolder(code, kind), Path.GetFileName(name))
        If Not File.Exists(source) Then
            message = "'" & name & "' non trovato"
            Return 0
        End If
        Dim target As String = Path.Combine(CustomerFolder(code, kind), "scaricati")
        Directory.CreateDirectory(target)
        File.Delete(Path.Combine(target, Path.GetFileName(name)))
        File.Move(source, Path.Combine(target, Path.GetFileName(name)))
        Return 1
    End Function

    Private Function CustomerPassword(ByVal code As String) As String
        Dim customers As String = Path.Combine(m_DataFolder, "clienti.txt")
        If Not File.Exists(customers) Then Return Nothing
        For Each line As String In File.ReadAllLines(customers)
            Dim fields() As String = line.Split(";"c)
            If fields.Length > 1 AndAlso fields(0).Trim = code Then Return fields(1).Trim
        Next
        Return Nothing
    End Function

    Private Function CustomerFolder(ByVal code As String, ByVal kind As String) As String
        Return Path.Combine(Path.Combine(m_DataFolder, code), kind)
    End Function

    Private Function ReceivedFile(ByVal code As String, ByVal fileName As String) As String
        Return Path.Combine(CustomerFolder(code, "ricevuti"), Path.GetFileName(fileName))
    End Function

    Private Function ListFiles(ByVal code As String, ByVal kind As String) As String()
        If Not Directory.Exists(CustomerFolder(code, kind)) Then Return New String() {}
        Return Directory.GetFiles(CustomerFolder(code, kind)).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray
    End Function

    Private Function NextSapNumber() As String
        Dim counterFile As String = Path.Combine(m_DataFolder, "sap_counter.txt")
        Dim last As Integer = If(File.Exists(counterFile), CInt(File.ReadAllText(counterFile).Trim), 4500000)
        File.WriteAllText(counterFile, (last + 1).ToString)
        Return (last + 1).ToString
    End Function

    ''' <summary>
    ''' The file zipped as one entry, as the client's ZIPManager.Decompress reads it.
    ''' </summary>
    Private Shared Function Zip(ByVal filePath As String) As Byte()
        Using buffer As New MemoryStream
            Using zipStream As New ICSharpCode.SharpZipLib.Zip.ZipOutputStream(buffer)
                zipStream.PutNextEntry(New ICSharpCode.SharpZipLib.Zip.ZipEntry(Path.GetFileName(filePath)))
                Dim content() As Byte = File.ReadAllBytes(filePath)
                zipStream.Write(content, 0, content.Length)
            End Using
            Return buffer.ToArray
        End Using
    End Function

End Class

Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace WS
    
    ''' <summary>
    ''' SOAP client for the order portal. The binding name and the tempuri.org namespace must match
    ''' what the service publishes, or requests will not match its operations.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1433"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SPC_WebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class SPC_WebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One completion callback per operation. Each is created on first async use and then
        ''' reused for every later call of that operation.
        ''' </summary>
        Private AthenticateOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Like the Athenticate field, this stays Nothing until Ordine_UploadAsync first runs, and
        ''' only that method assigns it.
        ''' </summary>
        Private Ordine_UploadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Ordine_CheckProcessedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Ordine_CheckLoadedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Ordini_DownloadListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Ordine_DownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        Private Ordine_SetDownloadedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DDT_DownloadListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DDT_DownloadOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Each of these fields follows the same pattern: only its own Async method assigns it, and
        ''' it only ever holds that operation's On...OperationCompleted method.
        ''' </summary>
        Private DDT_SetDownloadedOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while UseDefaultCredentials was set automatically for a local address. The
        ''' Url setter checks it to decide whether it may change the credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Starts from the address in the application settings. Default credentials are turned on
        ''' only when that address is local.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the protocol object exists before Url is
            ' assigned through the shadowing setter.
            MyBase.New
            ' The base Url holds no address yet, so the setter's credentials test fails at its
            ' first check and the address is simply stored.
            Me.Url = My.MySettings.Default.SPC_Client_SPC_WebService_SPC_WebService
            ' For a local address the credentials are switched on automatically and the flag stays
            ' false, so the Url setter may undo them later. For any other address the flag is set
            ' to true, so the Url setter never touches the credentials for the life of this
            ' instance.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Going through the shadowing property sets useDefaultCredentialsSetExplicitly to
                ' True as a side effect.
                Me.UseDefaultCredentials = true
                ' This reset must follow the assignment above; swapping the two lines would leave
                ' the flag True, and the Url setter would then never switch the credentials off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that pointing the proxy at another host can also adjust
        ''' UseDefaultCredentials.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' This writes MyBase directly so the explicit-set flag stays false. Going
                    ' through the shadowing property would mark the value as user-chosen and block
                    ' later automatic switches.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new address is stored in every case, after any change to the credentials
                ' above.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller chose the value explicitly.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The base value is written before the flag, so the getter reports the new value
                ' as soon as the setter returns.
                MyBase.UseDefaultCredentials = value
                ' Any direct assignment, even true, counts as a user choice. After it, changing
                ' Url never touches the credentials again.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only by its matching On...OperationCompleted method, once
        ''' an Async call of that operation finishes, fails or is cancelled.
        ''' </summary>
        Public Event AthenticateCompleted As AthenticateCompletedEventHandler
        
        Public Event Ordine_UploadCompleted As Ordine_UploadCompletedEventHandler
        
        Public Event Ordine_CheckProcessedCompleted As Ordine_CheckProcessedCompletedEventHandler
        
        Public Event Ordine_CheckLoadedCompleted As Ordine_CheckLoadedCompletedEventHandler
        
        Public Event Ordini_DownloadListCompleted As Ordini_DownloadListCompletedEventHandler
        
        Public Event Ordine_DownloadCompleted As Ordine_DownloadCompletedEventHandler
        
        Public Event Ordine_SetDownloadedCompleted As Ordine_SetDownloadedCompletedEventHandler
        
        Public Event DDT_DownloadListCompleted As DDT_DownloadListCompletedEventHandler
        
        Public Event DDT_DownloadCompleted As DDT_DownloadCompletedEventHandler
        
        Public Event DDT_SetDownloadedCompleted As DDT_SetDownloadedCompletedEventHandler
        
        ''' <summary>
        ''' Sends the customer code and password and returns the service's integer result. Any
        ''' message the service reports comes back through errorMessage. The operation name is used
        ''' exactly as the service publishes it.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Athenticate", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Athenticate(ByVal codiceCliente As String, ByVal password As String, ByRef errorMessage As String) As Integer
            ' The operation name passed here must stay identical to this method's name, because
            ' the base class resolves the SOAP mapping by that name. The array must list the
            ' arguments in the same order as the method's parameters. ByRef arguments are sent as
            ' well, so their current values go out with the request.
            Dim results() As Object = Me.Invoke("Athenticate", New Object() {codiceCliente, password, errorMessage})
            ' results(0) holds the return value. The ByRef parameters follow in declaration order
            ' starting at index 1.
            errorMessage = CType(results(1),String)
            ' A SOAP fault makes Invoke throw before this point. On failure, neither the return
            ' value nor errorMessage is assigned, and errorMessage keeps the value the caller
            ' passed in.
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState, so CancelAsync cannot pick out this call from other calls
        ''' that also have no state.
        ''' </summary>
        Public Overloads Sub AthenticateAsync(ByVal codiceCliente As String, ByVal password As String, ByVal errorMessage As String)
            Me.AthenticateAsync(codiceCliente, password, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts the call without blocking. The result arrives only through AthenticateCompleted,
        ''' not through the parameters. The errorMessage argument is just the value sent in the
        ''' request.
        ''' </summary>
        Public Overloads Sub AthenticateAsync(ByVal codiceCliente As String, ByVal password As String, ByVal errorMessage As String, ByVal userState As Object)
            ' Creating the delegate lazily avoids allocating callbacks for operations that are
            ' never called asynchronously.
            If (Me.AthenticateOperationCompleted Is Nothing) Then
                Me.AthenticateOperationCompleted = AddressOf Me.OnAthenticateOperationCompleted
            End If
            ' InvokeAsync captures the calling thread's synchronization context. When started from
            ' a Windows Forms UI thread, the completion is raised back on that thread.
            Me.InvokeAsync("Athenticate", New Object() {codiceCliente, password, errorMessage}, Me.AthenticateOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' If no handler is attached when the call finishes, its result, its error and its
        ''' cancellation are silently dropped.
        ''' </summary>
        Private Sub OnAthenticateOperationCompleted(ByVal arg As Object)
            ' AthenticateCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event. It is Nothing while no handler is attached.
            If (Not (Me.AthenticateCompletedEvent) Is Nothing) Then
                ' InvokeAsync passes an InvokeCompletedEventArgs as the callback's argument, so
                ' the cast matches what arrives here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The results array is handed over as it is. A failed call does not throw here; it
                ' throws only when a handler reads one of the typed properties.
                RaiseEvent AthenticateCompleted(Me, New AthenticateCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The content bytes travel as base64 text inside the XML. That makes the request about a
        ''' third larger than the data: 3,000 bytes become 4,000 characters. isCompressed only tells
        ''' the service how to read the bytes; nothing here compresses them.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordine_Upload", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordine_Upload(ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal content() As Byte, ByVal isCompressed As Boolean, ByRef errorMessage As String) As Integer
            ' The arguments follow the parameter list. The base64Binary attribute on content makes
            ' the bytes travel as base64 text rather than as an element per byte.
            Dim results() As Object = Me.Invoke("Ordine_Upload", New Object() {fileName, content, isCompressed, errorMessage})
            ' errorMessage is the only ByRef parameter, so it is the single value that follows the
            ' return value at index 0.
            errorMessage = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        ''' <summary>
        ''' Same as the overload below with userState Nothing.
        ''' </summary>
        Public Overloads Sub Ordine_UploadAsync(ByVal fileName As String, ByVal content() As Byte, ByVal isCompressed As Boolean, ByVal errorMessage As String)
            Me.Ordine_UploadAsync(fileName, content, isCompressed, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The outcome reaches the caller only through Ordine_UploadCompleted; the errorMessage
        ''' argument here is only sent.
        ''' </summary>
        Public Overloads Sub Ordine_UploadAsync(ByVal fileName As String, ByVal content() As Byte, ByVal isCompressed As Boolean, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.Ordine_UploadOperationCompleted Is Nothing) Then
                Me.Ordine_UploadOperationCompleted = AddressOf Me.OnOrdine_UploadOperationCompleted
            End If
            ' The operation name must match the synchronous method's name, as it does for Invoke,
            ' so both paths use the same SOAP mapping.
            Me.InvokeAsync("Ordine_Upload", New Object() {fileName, content, isCompressed, errorMessage}, Me.Ordine_UploadOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' When Ordine_UploadCompletedEvent is Nothing, the upload's result, error and cancellation
        ''' are dropped without notice.
        ''' </summary>
        Private Sub OnOrdine_UploadOperationCompleted(ByVal arg As Object)
            If (Not (Me.Ordine_UploadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read Result from index 0 and errorMessage from index 1 of these
                ' results.
                RaiseEvent Ordine_UploadCompleted(Me, New Ordine_UploadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The first attribute argument is the SOAPAction sent with the request. It must equal the
        ''' action the service publishes for Ordine_CheckProcessed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordine_CheckProcessed", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordine_CheckProcessed(ByVal codiceCliente As String, ByVal fileName As String, ByRef status As Integer, ByRef errorMessage As String) As Integer
            ' status goes out holding whatever the caller's variable holds, and the reply then
            ' overwrites it.
            Dim results() As Object = Me.Invoke("Ordine_CheckProcessed", New Object() {codiceCliente, fileName, status, errorMessage})
            ' status is read from index 1 and errorMessage from index 2, following the order of
            ' the ByRef parameters. Reordering the parameters means changing these indexes too.
            status = CType(results(1),Integer)
            errorMessage = CType(results(2),String)
            ' Both ByRef values are assigned before the return value is read, so both are set
            ' whenever this method returns normally.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Ordine_CheckProcessedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal status As Integer, ByVal errorMessage As String)
            ' Forwards with userState Nothing, so a later CancelAsync(Nothing) cannot tell this
            ' call apart from the other calls started without state.
            Me.Ordine_CheckProcessedAsync(codiceCliente, fileName, status, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' status and errorMessage are passed ByVal here. Their replies come back only through
        ''' Ordine_CheckProcessedCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub Ordine_CheckProcessedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal status As Integer, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.Ordine_CheckProcessedOperationCompleted Is Nothing) Then
                Me.Ordine_CheckProcessedOperationCompleted = AddressOf Me.OnOrdine_CheckProcessedOperationCompleted
            End If
            ' The argument array must keep the same order as in the synchronous call, or the
            ' service receives the values under the wrong names.
            Me.InvokeAsync("Ordine_CheckProcessed", New Object() {codiceCliente, fileName, status, errorMessage}, Me.Ordine_CheckProcessedOperationCompleted, userState)
        End Sub
        
        Private Sub OnOrdine_CheckProcessedOperationCompleted(ByVal arg As Object)
            ' No handler means the result is dropped; attach the handler before starting the call.
            If (Not (Me.Ordine_CheckProcessedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' In the event args, status is read from index 1 and errorMessage from index 2,
                ' the same indexes the synchronous method uses.
                RaiseEvent Ordine_CheckProcessedCompleted(Me, New Ordine_CheckProcessedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' With the wrapped parameter style, the request element is named after the operation and
        ''' holds one child element per argument.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordine_CheckLoaded", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordine_CheckLoaded(ByVal codiceCliente As String, ByVal fileName As String, ByRef globalStatus As Integer, ByRef numOrdiniSAP() As String, ByRef errorMessages() As String) As Integer
            ' Both arrays come back from the service and replace whatever the caller passed in. An
            ' empty response can leave them as Nothing, so check them before use.
            Dim results() As Object = Me.Invoke("Ordine_CheckLoaded", New Object() {codiceCliente, fileName, globalStatus, numOrdiniSAP, errorMessages})
            ' The reply values are read in the order the ByRef parameters are declared:
            ' globalStatus, then the two arrays.
            globalStatus = CType(results(1),Integer)
            numOrdiniSAP = CType(results(2),String())
            errorMessages = CType(results(3),String())
            ' The integer return is read last, after all three ByRef variables have been replaced.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Ordine_CheckLoadedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal globalStatus As Integer, ByVal numOrdiniSAP() As String, ByVal errorMessages() As String)
            ' Forwards with userState Nothing.
            Me.Ordine_CheckLoadedAsync(codiceCliente, fileName, globalStatus, numOrdiniSAP, errorMessages, Nothing)
        End Sub
        
        ''' <summary>
        ''' The two arrays are sent as given. The arrays the service returns arrive only in
        ''' Ordine_CheckLoadedCompletedEventArgs, never in these parameters.
        ''' </summary>
        Public Overloads Sub Ordine_CheckLoadedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal globalStatus As Integer, ByVal numOrdiniSAP() As String, ByVal errorMessages() As String, ByVal userState As Object)
            If (Me.Ordine_CheckLoadedOperationCompleted Is Nothing) Then
                Me.Ordine_CheckLoadedOperationCompleted = AddressOf Me.OnOrdine_CheckLoadedOperationCompleted
            End If
            ' globalStatus is sent with the caller's value, as in the synchronous call.
            Me.InvokeAsync("Ordine_CheckLoaded", New Object() {codiceCliente, fileName, globalStatus, numOrdiniSAP, errorMessages}, Me.Ordine_CheckLoadedOperationCompleted, userState)
        End Sub
        
        Private Sub OnOrdine_CheckLoadedOperationCompleted(ByVal arg As Object)
            ' Without a handler on Ordine_CheckLoadedCompleted, the reply is discarded.
            If (Not (Me.Ordine_CheckLoadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args read globalStatus at index 1, numOrdiniSAP at 2 and errorMessages
                ' at 3.
                RaiseEvent Ordine_CheckLoadedCompleted(Me, New Ordine_CheckLoadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction for Ordini_DownloadList, which must match the service's published action.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordini_DownloadList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordini_DownloadList(ByVal codiceCliente As String, ByRef numOrdini() As String, ByRef tokenOrdini() As String, ByRef numOrdiniSap() As String, ByRef errorMessage As String) As Integer
            ' The three arrays are returned at indexes 1 to 3 and the message at index 4. Each
            ' replaces the caller's variable rather than filling it.
            Dim results() As Object = Me.Invoke("Ordini_DownloadList", New Object() {codiceCliente, numOrdini, tokenOrdini, numOrdiniSap, errorMessage})
            numOrdini = CType(results(1),String())
            tokenOrdini = CType(results(2),String())
            numOrdiniSap = CType(results(3),String())
            errorMessage = CType(results(4),String)
            ' The return value is read after the four ByRef values, so the caller's variables are
            ' already replaced when the method returns.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Ordini_DownloadListAsync(ByVal codiceCliente As String, ByVal numOrdini() As String, ByVal tokenOrdini() As String, ByVal numOrdiniSap() As String, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.Ordini_DownloadListAsync(codiceCliente, numOrdini, tokenOrdini, numOrdiniSap, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The three arrays and errorMessage are only sent. The lists come back through
        ''' Ordini_DownloadListCompleted.
        ''' </summary>
        Public Overloads Sub Ordini_DownloadListAsync(ByVal codiceCliente As String, ByVal numOrdini() As String, ByVal tokenOrdini() As String, ByVal numOrdiniSap() As String, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.Ordini_DownloadListOperationCompleted Is Nothing) Then
                Me.Ordini_DownloadListOperationCompleted = AddressOf Me.OnOrdini_DownloadListOperationCompleted
            End If
            ' The argument order is the same as in the synchronous Ordini_DownloadList.
            Me.InvokeAsync("Ordini_DownloadList", New Object() {codiceCliente, numOrdini, tokenOrdini, numOrdiniSap, errorMessage}, Me.Ordini_DownloadListOperationCompleted, userState)
        End Sub
        
        Private Sub OnOrdini_DownloadListOperationCompleted(ByVal arg As Object)
            ' No attached handler means the downloaded lists are lost for this call.
            If (Not (Me.Ordini_DownloadListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args read the three lists at indexes 1 to 3 and errorMessage at 4, as
                ' the synchronous call does.
                RaiseEvent Ordini_DownloadListCompleted(Me, New Ordini_DownloadListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary data type on content applies to that element both in the request and in
        ''' the reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordine_Download", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordine_Download(ByVal codiceCliente As String, ByVal numSapOrdine As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef content() As Byte, ByRef fileName As String, ByRef errorMessage As String) As Integer
            ' The file is identified by the customer code and numSapOrdine. The file content and
            ' its name both come back through the ByRef parameters, and the content is base64 in
            ' transit.
            Dim results() As Object = Me.Invoke("Ordine_Download", New Object() {codiceCliente, numSapOrdine, content, fileName, errorMessage})
            content = CType(results(1),Byte())
            ' fileName is sent and then replaced by the name the service returns with the content.
            fileName = CType(results(2),String)
            errorMessage = CType(results(3),String)
            ' The return value is read only after content, fileName and errorMessage have all been
            ' replaced.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Ordine_DownloadAsync(ByVal codiceCliente As String, ByVal numSapOrdine As String, ByVal content() As Byte, ByVal fileName As String, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.Ordine_DownloadAsync(codiceCliente, numSapOrdine, content, fileName, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' content and fileName are sent as they are passed in. The downloaded bytes and name
        ''' arrive in Ordine_DownloadCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub Ordine_DownloadAsync(ByVal codiceCliente As String, ByVal numSapOrdine As String, ByVal content() As Byte, ByVal fileName As String, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.Ordine_DownloadOperationCompleted Is Nothing) Then
                Me.Ordine_DownloadOperationCompleted = AddressOf Me.OnOrdine_DownloadOperationCompleted
            End If
            ' The order of the array matches the synchronous Ordine_Download, starting with
            ' codiceCliente and numSapOrdine.
            Me.InvokeAsync("Ordine_Download", New Object() {codiceCliente, numSapOrdine, content, fileName, errorMessage}, Me.Ordine_DownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnOrdine_DownloadOperationCompleted(ByVal arg As Object)
            ' If no handler is attached, the downloaded content is discarded.
            If (Not (Me.Ordine_DownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args read content at index 1, fileName at 2 and errorMessage at 3.
                RaiseEvent Ordine_DownloadCompleted(Me, New Ordine_DownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction for Ordine_SetDownloaded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/Ordine_SetDownloaded", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Ordine_SetDownloaded(ByVal codiceCliente As String, ByVal tokenOrdine As String, ByRef errorMessage As String) As Integer
            ' The order is marked by its token, not by its number. The token is the value returned
            ' in tokenOrdini by Ordini_DownloadList.
            Dim results() As Object = Me.Invoke("Ordine_SetDownloaded", New Object() {codiceCliente, tokenOrdine, errorMessage})
            ' errorMessage is the only ByRef parameter, so it sits at index 1.
            errorMessage = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub Ordine_SetDownloadedAsync(ByVal codiceCliente As String, ByVal tokenOrdine As String, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.Ordine_SetDownloadedAsync(codiceCliente, tokenOrdine, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' When the list was fetched asynchronously, tokenOrdine comes from tokenOrdini in
        ''' Ordini_DownloadListCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub Ordine_SetDownloadedAsync(ByVal codiceCliente As String, ByVal tokenOrdine As String, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.Ordine_SetDownloadedOperationCompleted Is Nothing) Then
                Me.Ordine_SetDownloadedOperationCompleted = AddressOf Me.OnOrdine_SetDownloadedOperationCompleted
            End If
            ' The customer code goes first and the token second, as in the synchronous call.
            Me.InvokeAsync("Ordine_SetDownloaded", New Object() {codiceCliente, tokenOrdine, errorMessage}, Me.Ordine_SetDownloadedOperationCompleted, userState)
        End Sub
        
        Private Sub OnOrdine_SetDownloadedOperationCompleted(ByVal arg As Object)
            ' Without a handler, the outcome of marking the order is not reported.
            If (Not (Me.Ordine_SetDownloadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read Result at index 0 and errorMessage at index 1.
                RaiseEvent Ordine_SetDownloadedCompleted(Me, New Ordine_SetDownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction for DDT_DownloadList.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DDT_DownloadList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DDT_DownloadList(ByVal codiceCliente As String, ByRef files() As String, ByRef errorMessage As String) As Integer
            ' files is sent as passed, then replaced by the list the service returns.
            Dim results() As Object = Me.Invoke("DDT_DownloadList", New Object() {codiceCliente, files, errorMessage})
            files = CType(results(1),String())
            errorMessage = CType(results(2),String)
            ' The return value is read after files and errorMessage have been replaced.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub DDT_DownloadListAsync(ByVal codiceCliente As String, ByVal files() As String, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.DDT_DownloadListAsync(codiceCliente, files, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The list arrives through DDT_DownloadListCompleted, not through the files argument.
        ''' </summary>
        Public Overloads Sub DDT_DownloadListAsync(ByVal codiceCliente As String, ByVal files() As String, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.DDT_DownloadListOperationCompleted Is Nothing) Then
                Me.DDT_DownloadListOperationCompleted = AddressOf Me.OnDDT_DownloadListOperationCompleted
            End If
            ' Same argument order as the synchronous DDT_DownloadList.
            Me.InvokeAsync("DDT_DownloadList", New Object() {codiceCliente, files, errorMessage}, Me.DDT_DownloadListOperationCompleted, userState)
        End Sub
        
        Private Sub OnDDT_DownloadListOperationCompleted(ByVal arg As Object)
            ' No handler means the list of delivery note files is dropped.
            If (Not (Me.DDT_DownloadListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args read files at index 1 and errorMessage at index 2.
                RaiseEvent DDT_DownloadListCompleted(Me, New DDT_DownloadListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction for DDT_Download; the base64Binary type on content covers both
        ''' directions.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DDT_Download", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DDT_Download(ByVal codiceCliente As String, ByVal fileName As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByRef content() As Byte, ByRef errorMessage As String) As Integer
            ' Delivery note files are addressed by the name returned from DDT_DownloadList. The
            ' bytes come back base64-encoded and are decoded into content.
            Dim results() As Object = Me.Invoke("DDT_Download", New Object() {codiceCliente, fileName, content, errorMessage})
            content = CType(results(1),Byte())
            ' errorMessage is at index 2 because content is the first ByRef parameter.
            errorMessage = CType(results(2),String)
            ' The return value is read last, after both ByRef variables are set.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub DDT_DownloadAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal content() As Byte, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.DDT_DownloadAsync(codiceCliente, fileName, content, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' The downloaded bytes arrive only in DDT_DownloadCompletedEventArgs.content; the content
        ''' argument here is just sent.
        ''' </summary>
        Public Overloads Sub DDT_DownloadAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal content() As Byte, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.DDT_DownloadOperationCompleted Is Nothing) Then
                Me.DDT_DownloadOperationCompleted = AddressOf Me.OnDDT_DownloadOperationCompleted
            End If
            ' Same argument order as the synchronous DDT_Download.
            Me.InvokeAsync("DDT_Download", New Object() {codiceCliente, fileName, content, errorMessage}, Me.DDT_DownloadOperationCompleted, userState)
        End Sub
        
        Private Sub OnDDT_DownloadOperationCompleted(ByVal arg As Object)
            ' If nothing listens on DDT_DownloadCompleted, the downloaded bytes are discarded.
            If (Not (Me.DDT_DownloadCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The event args read content at index 1 and errorMessage at index 2.
                RaiseEvent DDT_DownloadCompleted(Me, New DDT_DownloadCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The SOAPAction for DDT_SetDownloaded.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/DDT_SetDownloaded", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DDT_SetDownloaded(ByVal codiceCliente As String, ByVal fileName As String, ByRef errorMessage As String) As Integer
            ' The delivery note is marked by the same file name that was used to download it.
            Dim results() As Object = Me.Invoke("DDT_SetDownloaded", New Object() {codiceCliente, fileName, errorMessage})
            ' errorMessage is the only ByRef parameter, so it sits at index 1.
            errorMessage = CType(results(1),String)
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub DDT_SetDownloadedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal errorMessage As String)
            ' Forwards with userState Nothing.
            Me.DDT_SetDownloadedAsync(codiceCliente, fileName, errorMessage, Nothing)
        End Sub
        
        ''' <summary>
        ''' fileName should be the same name that was passed to DDT_Download.
        ''' </summary>
        Public Overloads Sub DDT_SetDownloadedAsync(ByVal codiceCliente As String, ByVal fileName As String, ByVal errorMessage As String, ByVal userState As Object)
            If (Me.DDT_SetDownloadedOperationCompleted Is Nothing) Then
                Me.DDT_SetDownloadedOperationCompleted = AddressOf Me.OnDDT_SetDownloadedOperationCompleted
            End If
            ' Same argument order as the synchronous DDT_SetDownloaded.
            Me.InvokeAsync("DDT_SetDownloaded", New Object() {codiceCliente, fileName, errorMessage}, Me.DDT_SetDownloadedOperationCompleted, userState)
        End Sub
        
        Private Sub OnDDT_SetDownloadedOperationCompleted(ByVal arg As Object)
            ' Without a handler, the outcome of marking the delivery note is not reported.
            If (Not (Me.DDT_SetDownloadedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read Result at index 0 and errorMessage at index 1.
                RaiseEvent DDT_SetDownloadedCompleted(Me, New DDT_SetDownloadedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels pending async calls started with an equal userState. A cancelled call still
        ''' raises its Completed event, with Cancelled set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' This method shadows the base method rather than overriding it, so it runs only when
            ' called through a SPC_WebService reference. It only forwards the call to the base
            ' class.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns True only for a localhost address on a port of 1024 or higher. Its result
        ''' decides whether the constructor and the Url setter manage UseDefaultCredentials.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A null address, or the String.Empty instance itself, is treated as not local and is
            ' never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' A zero-length string that is a different instance from String.Empty is not
                ' caught by this test and goes on to the Uri constructor.
                Return false
            End If
            ' The Uri constructor throws on a relative or malformed address. That exception then
            ' passes out of the constructor or out of the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Keeps the results array of a finished async call. Index 0 holds the return value and the
    ''' ByRef values follow in declaration order, as the synchronous methods read them.
    ''' </summary>
    Public MustInherit Class SPC_WebServiceCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array passed in from the completed call; each typed property of a derived
        ''' class reads from it by index.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Throws the call's error, or InvalidOperationException when it was cancelled.
        ''' </summary>
        Protected Function GetResult(ByVal index As Integer) As Object
            ' When Error is set, this throws a TargetInvocationException with that error as its
            ' inner exception. Handlers should therefore check Error and Cancelled before reading
            ' any result property.
            Me.RaiseExceptionIfNecessary()
            ' The index must stay within what the operation returns: index 0 plus one for each
            ' ByRef parameter. For example, Ordini_DownloadList returns indexes 0 to 4.
            Return Me.results(index)
        End Function
    End Class
    
    ''' <summary>
    ''' The handler signature for AthenticateCompleted; e carries the typed results and the call's
    ''' error, cancellation and user state.
    ''' </summary>
    Public Delegate Sub AthenticateCompletedEventHandler(ByVal sender As Object, ByVal e As AthenticateCompletedEventArgs)
    
    Public Class AthenticateCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Index 0 holds the integer that Athenticate returns.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' Index 1 matches where the synchronous Athenticate reads errorMessage.
                Return CType(Me.GetResult(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordine_UploadCompleted.
    ''' </summary>
    Public Delegate Sub Ordine_UploadCompletedEventHandler(ByVal sender As Object, ByVal e As Ordine_UploadCompletedEventArgs)
    
    Public Class Ordine_UploadCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' Throws instead of returning a value when the upload failed or was cancelled.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage is read from index 1, since it is the upload's only ByRef value.
                Return CType(Me.GetResult(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordine_CheckProcessedCompleted.
    ''' </summary>
    Public Delegate Sub Ordine_CheckProcessedCompletedEventHandler(ByVal sender As Object, ByVal e As Ordine_CheckProcessedCompletedEventArgs)
    
    Public Class Ordine_CheckProcessedCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of Ordine_CheckProcessed, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property status() As Integer
            Get
                ' status is at index 1, the first ByRef parameter of Ordine_CheckProcessed.
                Return CType(Me.GetResult(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage follows status, at index 2.
                Return CType(Me.GetResult(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordine_CheckLoadedCompleted.
    ''' </summary>
    Public Delegate Sub Ordine_CheckLoadedCompletedEventHandler(ByVal sender As Object, ByVal e As Ordine_CheckLoadedCompletedEventArgs)
    
    Public Class Ordine_CheckLoadedCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of Ordine_CheckLoaded, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property globalStatus() As Integer
            Get
                ' globalStatus is at index 1, the first ByRef parameter.
                Return CType(Me.GetResult(1),Integer)
            End Get
        End Property
        
        Public ReadOnly Property numOrdiniSAP() As String()
            Get
                ' The array is returned as it is stored in the results, without copying.
                Return CType(Me.GetResult(2),String())
            End Get
        End Property
        
        Public ReadOnly Property errorMessages() As String()
            Get
                ' errorMessages is at index 3, after numOrdiniSAP, following the declaration
                ' order.
                Return CType(Me.GetResult(3),String())
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordini_DownloadListCompleted.
    ''' </summary>
    Public Delegate Sub Ordini_DownloadListCompletedEventHandler(ByVal sender As Object, ByVal e As Ordini_DownloadListCompletedEventArgs)
    
    Public Class Ordini_DownloadListCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of Ordini_DownloadList, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property numOrdini() As String()
            Get
                ' numOrdini is at index 1, the first of the three lists.
                Return CType(Me.GetResult(1),String())
            End Get
        End Property
        
        Public ReadOnly Property tokenOrdini() As String()
            Get
                ' tokenOrdini is at index 2; these are the values that Ordine_SetDownloaded takes.
                Return CType(Me.GetResult(2),String())
            End Get
        End Property
        
        Public ReadOnly Property numOrdiniSap() As String()
            Get
                ' numOrdiniSap is at index 3; it is a different property from numOrdiniSAP on the
                ' CheckLoaded args, which uses a different case.
                Return CType(Me.GetResult(3),String())
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage comes last, at index 4.
                Return CType(Me.GetResult(4),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordine_DownloadCompleted.
    ''' </summary>
    Public Delegate Sub Ordine_DownloadCompletedEventHandler(ByVal sender As Object, ByVal e As Ordine_DownloadCompletedEventArgs)
    
    Public Class Ordine_DownloadCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of Ordine_Download, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property content() As Byte()
            Get
                ' The decoded bytes of the order file, at index 1.
                Return CType(Me.GetResult(1),Byte())
            End Get
        End Property
        
        Public ReadOnly Property fileName() As String
            Get
                ' The file name the service sent back with the content, at index 2.
                Return CType(Me.GetResult(2),String)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage is at index 3, after content and fileName.
                Return CType(Me.GetResult(3),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for Ordine_SetDownloadedCompleted.
    ''' </summary>
    Public Delegate Sub Ordine_SetDownloadedCompletedEventHandler(ByVal sender As Object, ByVal e As Ordine_SetDownloadedCompletedEventArgs)
    
    Public Class Ordine_SetDownloadedCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of Ordine_SetDownloaded, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage is the only ByRef value, at index 1.
                Return CType(Me.GetResult(1),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for DDT_DownloadListCompleted.
    ''' </summary>
    Public Delegate Sub DDT_DownloadListCompletedEventHandler(ByVal sender As Object, ByVal e As DDT_DownloadListCompletedEventArgs)
    
    Public Class DDT_DownloadListCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of DDT_DownloadList, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property files() As String()
            Get
                ' The names at index 1 are the ones that DDT_Download and DDT_SetDownloaded take.
                Return CType(Me.GetResult(1),String())
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage follows files, at index 2.
                Return CType(Me.GetResult(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for DDT_DownloadCompleted.
    ''' </summary>
    Public Delegate Sub DDT_DownloadCompletedEventHandler(ByVal sender As Object, ByVal e As DDT_DownloadCompletedEventArgs)
    
    Public Class DDT_DownloadCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of DDT_Download, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property content() As Byte()
            Get
                ' The decoded delivery note bytes, at index 1.
                Return CType(Me.GetResult(1),Byte())
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage follows content, at index 2.
                Return CType(Me.GetResult(2),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' The handler signature for DDT_SetDownloadedCompleted.
    ''' </summary>
    Public Delegate Sub DDT_SetDownloadedCompletedEventHandler(ByVal sender As Object, ByVal e As DDT_SetDownloadedCompletedEventArgs)
    
    Public Class DDT_SetDownloadedCompletedEventArgs
        Inherits SPC_WebServiceCompletedEventArgs
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(results, exception, cancelled, userState)
        End Sub
        
        Public ReadOnly Property Result() As Integer
            Get
                ' The integer return of DDT_SetDownloaded, read from index 0.
                Return CType(Me.GetResult(0),Integer)
            End Get
        End Property
        
        Public ReadOnly Property errorMessage() As String
            Get
                ' errorMessage is the only ByRef value, at index 1. Like every property here, it
                ' throws if the call failed or was cancelled.
                Return CType(Me.GetResult(1),String)
            End Get
        End Property
    End Class
    
End Namespace

Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace org.pn_software.www
    
    ''' <summary>
    ''' SOAP client for the file-exchange service. Every operation appears three times: a blocking
    ''' function, an asynchronous overload without userState, and an asynchronous overload that
    ''' takes one and reports through a Completed event. The operation name is also written as a
    ''' string in Invoke, InvokeAsync and the SOAP action, and all of these must agree with the
    ''' service. The string passed to Invoke must equal the calling method's own name, because the
    ''' base class uses that name to look up the method and its SOAP attributes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="ZENDAVIO Software FiletransferSoap", [Namespace]:="http://www.pn-software.org/")>  _
    Public Class PNSoftwareFiletransfer
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' One cached completion callback per operation, filled in by the matching Async method the
        ''' first time it runs.
        ''' </summary>
        Private FunktionstestOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PutToHWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private PutToGemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFromGemasOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFromHWOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestGetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestPutOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestGetFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private TestGetFileListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMobilFileListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFirmaFileListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMobilFileOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMobilFileOKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFirmaFileOKOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetMobilFileComprOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetFirmaFileComprOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Once set to the delegate for OnPutMobilFileComprOperationCompleted, this field is never
        ''' assigned again, since PutMobilFileComprAsync writes it only while it is Nothing.
        ''' </summary>
        Private PutMobilFileComprOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This flag is False only while UseDefaultCredentials still holds the value the
        ''' constructor chose for a local address. The Url setter relies on it to know whether it
        ''' may undo that choice.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' The endpoint is read from the settings once, here; a later change to that setting does
        ''' not reach an instance already built, only a new Url assignment does.
        ''' </summary>
        Public Sub New()
            ' Visual Basic requires the base constructor to run first, so the base properties,
            ' UseDefaultCredentials among them, hold their base defaults before the Url assignment
            ' that follows.
            MyBase.New
            ' The endpoint comes from application settings, so the target service can change
            ' without rebuilding. The value is assigned through the Url property of this class. At
            ' this point MyBase.Url is still Nothing, so the credential check in that setter
            ' changes nothing yet.
            Me.Url = Global.FTP_Client20.My.MySettings.Default.PNFtpClient_org_pn_software_www_PN_x0020_Software_x0020_Filetransfer
            ' Only a service on this machine with a port of 1024 or higher is sent the current
            ' Windows identity automatically. For any other address the flag is set to True, so a
            ' later Url change leaves the credentials alone.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This assignment goes through the Shadows setter of this class, which sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect; the next line has
                ' to undo that, so the two lines must stay in this order.
                Me.UseDefaultCredentials = true
                ' With the flag back at False, the credentials count as chosen by the constructor,
                ' so the Url setter may still drop them; with the two lines swapped the flag would
                ' stay True and the credentials would follow any later address.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local start address, or a setting of Nothing, ends here:
                ' UseDefaultCredentials keeps its base value, and from now on only an explicit
                ' assignment to that property changes it.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' The Shadows keyword means this credential logic runs only when Url is set through a
        ''' reference typed as this class. Setting Url through a SoapHttpClientProtocol reference
        ''' goes straight to the base property and skips it.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base property, so this getter and the base property
                ' always return the same address.
                Return MyBase.Url
            End Get
            Set
                ' This check runs before the assignment on purpose, because MyBase.Url still holds
                ' the old address here. Default credentials are dropped only when the constructor
                ' turned them on for a local service and the new address leaves this machine. If
                ' the assignment moved above the check, both sides would test the new address and
                ' the credentials would never be dropped.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly, because the Shadows setter would mark the
                    ' choice explicit. Example: built with host localhost on port 8080, the flag
                    ' is False; a new address on another host makes all three tests true and the
                    ' credentials go off, while host localhost on port 9000 fails the third test
                    ' and keeps them. Nothing here turns them back on if Url later returns to a
                    ' local address.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Runs in every case. Because AndAlso stops at the first false test, the new value
                ' is parsed as a Uri only when the old address was local and the flag is False;
                ' otherwise even a relative value is stored without being parsed here.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Any assignment here, including False, marks the choice as explicit. After that, changing
        ''' Url never touches UseDefaultCredentials again. Like Url, this is bypassed when the
        ''' property is set through a base-class reference.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Same value as the base property; only the setter adds behaviour.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' The value is forwarded unchanged; the base class decides which credentials later
                ' requests send.
                MyBase.UseDefaultCredentials = value
                ' Set on every assignment, even one that repeats the current value, so assigning
                ' True after construction also keeps the Url setter from ever clearing it.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each Completed event is raised only from its matching On...OperationCompleted callback,
        ''' that is, only after the corresponding Async method was called.
        ''' </summary>
        Public Event FunktionstestCompleted As FunktionstestCompletedEventHandler
        
        ''' <summary>
        ''' Raised only after a PutToHWAsync call completes, fails or is cancelled; e.Result gives
        ''' the clsErr read from the reply.
        ''' </summary>
        Public Event PutToHWCompleted As PutToHWCompletedEventHandler
        
        ''' <summary>
        ''' Raised for PutToGemasAsync calls; e.Result is a clsErr, as for PutToHWCompleted.
        ''' </summary>
        Public Event PutToGemasCompleted As PutToGemasCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetFromGemasAsync calls; e.Result is a clsResponse.
        ''' </summary>
        Public Event GetFromGemasCompleted As GetFromGemasCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetFromHWAsync calls; e.Result is a clsResponse.
        ''' </summary>
        Public Event GetFromHWCompleted As GetFromHWCompletedEventHandler
        
        ''' <summary>
        ''' Raised for TestGetAsync calls; e.Result is a clsResponse.
        ''' </summary>
        Public Event TestGetCompleted As TestGetCompletedEventHandler
        
        ''' <summary>
        ''' Raised for TestPutAsync calls; e.Result is a clsErr.
        ''' </summary>
        Public Event TestPutCompleted As TestPutCompletedEventHandler
        
        ''' <summary>
        ''' Raised for TestGetFileAsync calls; e.Result is a clsFileResponse whose DateiDaten holds
        ''' the bytes.
        ''' </summary>
        Public Event TestGetFileCompleted As TestGetFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised for TestGetFileListAsync calls; e.Result is a clsFilelistResponse.
        ''' </summary>
        Public Event TestGetFileListCompleted As TestGetFileListCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetMobilFileListAsync calls; e.Result is a clsFilelistResponse.
        ''' </summary>
        Public Event GetMobilFileListCompleted As GetMobilFileListCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetFirmaFileListAsync calls; e.Result is a clsFilelistResponse.
        ''' </summary>
        Public Event GetFirmaFileListCompleted As GetFirmaFileListCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetMobilFileAsync calls; e.Result is a clsFileResponse.
        ''' </summary>
        Public Event GetMobilFileCompleted As GetMobilFileCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetMobilFileOKAsync calls; e.Result is a clsErr.
        ''' </summary>
        Public Event GetMobilFileOKCompleted As GetMobilFileOKCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetFirmaFileOKAsync calls; e.Result is a clsErr.
        ''' </summary>
        Public Event GetFirmaFileOKCompleted As GetFirmaFileOKCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetMobilFileComprAsync calls; e.Result is a clsFileResponse.
        ''' </summary>
        Public Event GetMobilFileComprCompleted As GetMobilFileComprCompletedEventHandler
        
        ''' <summary>
        ''' Raised for GetFirmaFileComprAsync calls; e.Result is a clsFileResponse.
        ''' </summary>
        Public Event GetFirmaFileComprCompleted As GetFirmaFileComprCompletedEventHandler
        
        ''' <summary>
        ''' Raised for PutMobilFileComprAsync calls; e.Result is a clsErr.
        ''' </summary>
        Public Event PutMobilFileComprCompleted As PutMobilFileComprCompletedEventHandler
        
        ''' <summary>
        ''' Document/literal, wrapped: the arguments travel as child elements of one element named
        ''' after the operation, in the namespace given here. Each parameter name becomes an XML
        ''' element name, so renaming a parameter means the service no longer receives that value.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/Funktionstest", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Funktionstest(ByVal s As String) As String
            ' The object array must list the arguments in the same order as the method signature.
            ' results(0) holds the operation's return value.
            Dim results() As Object = Me.Invoke("Funktionstest", New Object() {s})
            ' If results(0) is Nothing, CType returns Nothing instead of throwing, so callers have
            ' to allow for a Nothing result.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub FunktionstestAsync(ByVal s As String)
            ' Passes Nothing as userState, so the Completed event for this call reports UserState
            ' as Nothing.
            Me.FunktionstestAsync(s, Nothing)
        End Sub
        
        ''' <summary>
        ''' Every asynchronous Funktionstest call funnels through here; the other overload only adds
        ''' Nothing as userState.
        ''' </summary>
        Public Overloads Sub FunktionstestAsync(ByVal s As String, ByVal userState As Object)
            ' Each completion callback is created on first use and then reused, so repeated
            ' asynchronous calls share one delegate per operation.
            If (Me.FunktionstestOperationCompleted Is Nothing) Then
                ' AddressOf binds the delegate to this instance, so completions raise the event on
                ' this client and on no other.
                Me.FunktionstestOperationCompleted = AddressOf Me.OnFunktionstestOperationCompleted
            End If
            ' This call returns at once. The base class captures the current synchronization
            ' context, so a call started on the Windows Forms UI thread reports its completion on
            ' that thread. userState comes back unchanged in the event arguments and is the key
            ' CancelAsync uses to find this call.
            Me.InvokeAsync("Funktionstest", New Object() {s}, Me.FunktionstestOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Called once for each FunktionstestAsync call, whether it succeeded, failed or was
        ''' cancelled; it is Private, so only the delegate cached in FunktionstestOperationCompleted
        ''' reaches it.
        ''' </summary>
        Private Sub OnFunktionstestOperationCompleted(ByVal arg As Object)
            ' With no handler attached, the result is dropped without notice, including any error.
            ' A handler must be attached by the time the call completes.
            If (Not (Me.FunktionstestCompletedEvent) Is Nothing) Then
                ' arg is the InvokeCompletedEventArgs the base class passes to InvokeAsync
                ' callbacks. Its results, error, cancellation flag and userState are handed to the
                ' event unchanged.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Sender is this client; the args keep the result array unopened, so an error in
                ' the call surfaces only when a handler reads e.Result.
                RaiseEvent FunktionstestCompleted(Me, New FunktionstestCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The action string, the Invoke name and the InvokeAsync name all read PutToHW and must
        ''' change together; twelve values go out and the reply is read into a clsErr.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/PutToHW", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutToHW(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String) As clsErr
            ' The order is checked against the parameter list only at run time: AGNr and NUNr, the
            ' fourth and fifth entries, travel as integers and the other ten as XML text.
            ' DateiZipBase64 is a String, so the serializer sends it as given and any encoding of
            ' file content happens before this call.
            Dim results() As Object = Me.Invoke("PutToHW", New Object() {Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64})
            ' A SOAP fault from the service is thrown by Invoke as an exception, so this cast runs
            ' only for a normal reply; a Nothing entry still yields Nothing.
            Return CType(results(0),clsErr)
        End Function
        
        ''' <summary>
        ''' Same twelve parameters in the same order as PutToHW; the only addition is Nothing as
        ''' userState.
        ''' </summary>
        Public Overloads Sub PutToHWAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String)
            Me.PutToHWAsync(Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64, Nothing)
        End Sub
        
        Public Overloads Sub PutToHWAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String, ByVal userState As Object)
            If (Me.PutToHWOperationCompleted Is Nothing) Then
                Me.PutToHWOperationCompleted = AddressOf Me.OnPutToHWOperationCompleted
            End If
            ' This argument array must match the one in PutToHW entry by entry; the reply never
            ' comes back as a return value, only through OnPutToHWOperationCompleted.
            Me.InvokeAsync("PutToHW", New Object() {Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64}, Me.PutToHWOperationCompleted, userState)
        End Sub
        
        Private Sub OnPutToHWOperationCompleted(ByVal arg As Object)
            ' PutToHWCompletedEvent is the delegate field Visual Basic creates behind the
            ' PutToHWCompleted event; it is Nothing while no handler is attached.
            If (Not (Me.PutToHWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read the clsErr through e.Result, which throws when e.Error is set or
                ' e.Cancelled is True, so those two are checked first.
                RaiseEvent PutToHWCompleted(Me, New PutToHWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same twelve parameters, in the same order and with the same clsErr reply, as
        ''' PutToHW; only the operation name, and with it the service operation called, differs.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/PutToGemas", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutToGemas(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String) As clsErr
            ' A swap of two string entries, such as BelegNr and GUID, still compiles, but each
            ' value then travels under the other's element name.
            Dim results() As Object = Me.Invoke("PutToGemas", New Object() {Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64})
            Return CType(results(0),clsErr)
        End Function
        
        Public Overloads Sub PutToGemasAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String)
            ' Forwards all twelve values unchanged and adds Nothing as userState.
            Me.PutToGemasAsync(Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64, Nothing)
        End Sub
        
        Public Overloads Sub PutToGemasAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal Belegart As String, ByVal BelegNr As String, ByVal GUID As String, ByVal Status As String, ByVal StatusInfo As String, ByVal DateiName As String, ByVal DateiZipBase64 As String, ByVal userState As Object)
            If (Me.PutToGemasOperationCompleted Is Nothing) Then
                Me.PutToGemasOperationCompleted = AddressOf Me.OnPutToGemasOperationCompleted
            End If
            ' Must send the same array as PutToGemas, entry for entry, or the asynchronous and
            ' blocking calls would send different requests.
            Me.InvokeAsync("PutToGemas", New Object() {Cert, Passwort, Version, AGNr, NUNr, Belegart, BelegNr, GUID, Status, StatusInfo, DateiName, DateiZipBase64}, Me.PutToGemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnPutToGemasOperationCompleted(ByVal arg As Object)
            ' Tests the hidden delegate field behind PutToGemasCompleted; removing the last
            ' handler sets it back to Nothing and later completions go unreported.
            If (Not (Me.PutToGemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' e.Result here is a clsErr, typed by PutToGemasCompletedEventArgs; reading it
                ' throws, wrapping any error from the call.
                RaiseEvent PutToGemasCompleted(Me, New PutToGemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five values go out, three strings followed by AGNr and NUNr as integers, and the reply
        ''' is read into a clsResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetFromGemas", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFromGemas(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer) As clsResponse
            ' Because AGNr and NUNr are Integer, a value of 0 is sent as the number 0 rather than
            ' left out, so the service cannot tell an unset number from a zero.
            Dim results() As Object = Me.Invoke("GetFromGemas", New Object() {Cert, Passwort, Version, AGNr, NUNr})
            ' clsResponse declares no members, so the object returned carries no values; it can
            ' only be tested for Nothing.
            Return CType(results(0),clsResponse)
        End Function
        
        Public Overloads Sub GetFromGemasAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer)
            ' Forwards the five values unchanged and adds Nothing as userState.
            Me.GetFromGemasAsync(Cert, Passwort, Version, AGNr, NUNr, Nothing)
        End Sub
        
        Public Overloads Sub GetFromGemasAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal userState As Object)
            If (Me.GetFromGemasOperationCompleted Is Nothing) Then
                Me.GetFromGemasOperationCompleted = AddressOf Me.OnGetFromGemasOperationCompleted
            End If
            ' Sends the same five values as GetFromGemas, in the same order, and returns before
            ' the reply arrives.
            Me.InvokeAsync("GetFromGemas", New Object() {Cert, Passwort, Version, AGNr, NUNr}, Me.GetFromGemasOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFromGemasOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFromGemasCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' e.Result here is a clsResponse and, as with the blocking call, carries no values
                ' of its own.
                RaiseEvent GetFromGemasCompleted(Me, New GetFromGemasCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same five parameters and clsResponse reply as GetFromGemas, addressed to the GetFromHW
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetFromHW", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFromHW(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer) As clsResponse
            ' AGNr and NUNr again go out as integers after the three strings; the object array is
            ' built fresh on every call.
            Dim results() As Object = Me.Invoke("GetFromHW", New Object() {Cert, Passwort, Version, AGNr, NUNr})
            Return CType(results(0),clsResponse)
        End Function
        
        Public Overloads Sub GetFromHWAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer)
            ' Forwards the five values unchanged and adds Nothing as userState.
            Me.GetFromHWAsync(Cert, Passwort, Version, AGNr, NUNr, Nothing)
        End Sub
        
        Public Overloads Sub GetFromHWAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal AGNr As Integer, ByVal NUNr As Integer, ByVal userState As Object)
            If (Me.GetFromHWOperationCompleted Is Nothing) Then
                Me.GetFromHWOperationCompleted = AddressOf Me.OnGetFromHWOperationCompleted
            End If
            ' Sends the same five values as GetFromHW; the completion arrives later through
            ' OnGetFromHWOperationCompleted.
            Me.InvokeAsync("GetFromHW", New Object() {Cert, Passwort, Version, AGNr, NUNr}, Me.GetFromHWOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFromHWOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFromHWCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args object is new for each completion, so a handler may keep it without
                ' later calls overwriting its result.
                RaiseEvent GetFromHWCompleted(Me, New GetFromHWCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request carries only the empty wrapper element; the reply is
        ''' read into a clsResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/TestGet", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestGet() As clsResponse
            ' In Visual Basic the array bound is the upper index, so New Object(-1) {} is an empty
            ' array. This operation sends no arguments.
            Dim results() As Object = Me.Invoke("TestGet", New Object(-1) {})
            Return CType(results(0),clsResponse)
        End Function
        
        Public Overloads Sub TestGetAsync()
            ' Passes Nothing as userState; TestGet itself sends no values, so this overload
            ' forwards nothing else.
            Me.TestGetAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestGetAsync(ByVal userState As Object)
            If (Me.TestGetOperationCompleted Is Nothing) Then
                Me.TestGetOperationCompleted = AddressOf Me.OnTestGetOperationCompleted
            End If
            ' Sends the same empty argument list as TestGet.
            Me.InvokeAsync("TestGet", New Object(-1) {}, Me.TestGetOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestGetOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestGetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' e.Result here is a clsResponse, read only after the Error and Cancelled check
                ' inside TestGetCompletedEventArgs.
                RaiseEvent TestGetCompleted(Me, New TestGetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters; the reply is read into a clsErr, the same type the upload operations
        ''' return.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/TestPut", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestPut() As clsErr
            Dim results() As Object = Me.Invoke("TestPut", New Object(-1) {})
            Return CType(results(0),clsErr)
        End Function
        
        Public Overloads Sub TestPutAsync()
            Me.TestPutAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestPutAsync(ByVal userState As Object)
            If (Me.TestPutOperationCompleted Is Nothing) Then
                Me.TestPutOperationCompleted = AddressOf Me.OnTestPutOperationCompleted
            End If
            ' Sends the same empty argument list as TestPut; the clsErr reply arrives through
            ' TestPutCompleted.
            Me.InvokeAsync("TestPut", New Object(-1) {}, Me.TestPutOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestPutOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestPutCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestPutCompleted(Me, New TestPutCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters; the reply is a clsFileResponse, whose DateiDaten holds file content as
        ''' bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/TestGetFile", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestGetFile() As clsFileResponse
            Dim results() As Object = Me.Invoke("TestGetFile", New Object(-1) {})
            ' DateiDaten is already decoded from Base64 by the serializer at this point, because
            ' of the base64Binary setting on that property.
            Return CType(results(0),clsFileResponse)
        End Function
        
        Public Overloads Sub TestGetFileAsync()
            Me.TestGetFileAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestGetFileAsync(ByVal userState As Object)
            If (Me.TestGetFileOperationCompleted Is Nothing) Then
                Me.TestGetFileOperationCompleted = AddressOf Me.OnTestGetFileOperationCompleted
            End If
            ' Sends the same empty argument list as TestGetFile; the file bytes reach the handler
            ' inside e.Result.
            Me.InvokeAsync("TestGetFile", New Object(-1) {}, Me.TestGetFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestGetFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestGetFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestGetFileCompleted(Me, New TestGetFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' No parameters; the reply is a clsFilelistResponse with the whole list in one Filelist
        ''' string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/TestGetFileList", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TestGetFileList() As clsFilelistResponse
            Dim results() As Object = Me.Invoke("TestGetFileList", New Object(-1) {})
            Return CType(results(0),clsFilelistResponse)
        End Function
        
        Public Overloads Sub TestGetFileListAsync()
            Me.TestGetFileListAsync(Nothing)
        End Sub
        
        Public Overloads Sub TestGetFileListAsync(ByVal userState As Object)
            If (Me.TestGetFileListOperationCompleted Is Nothing) Then
                Me.TestGetFileListOperationCompleted = AddressOf Me.OnTestGetFileListOperationCompleted
            End If
            ' Sends the same empty argument list as TestGetFileList.
            Me.InvokeAsync("TestGetFileList", New Object(-1) {}, Me.TestGetFileListOperationCompleted, userState)
        End Sub
        
        Private Sub OnTestGetFileListOperationCompleted(ByVal arg As Object)
            If (Not (Me.TestGetFileListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent TestGetFileListCompleted(Me, New TestGetFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four strings and then MitarbeiterNr as an integer go out; the reply is a
        ''' clsFilelistResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetMobilFileList", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMobilFileList(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal MitarbeiterNr As Integer) As clsFilelistResponse
            ' MitarbeiterNr is the last entry and the only non-string; as an Integer it is sent
            ' even when it is 0.
            Dim results() As Object = Me.Invoke("GetMobilFileList", New Object() {Cert, Passwort, Version, Ordner, MitarbeiterNr})
            Return CType(results(0),clsFilelistResponse)
        End Function
        
        Public Overloads Sub GetMobilFileListAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal MitarbeiterNr As Integer)
            Me.GetMobilFileListAsync(Cert, Passwort, Version, Ordner, MitarbeiterNr, Nothing)
        End Sub
        
        Public Overloads Sub GetMobilFileListAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal MitarbeiterNr As Integer, ByVal userState As Object)
            If (Me.GetMobilFileListOperationCompleted Is Nothing) Then
                Me.GetMobilFileListOperationCompleted = AddressOf Me.OnGetMobilFileListOperationCompleted
            End If
            ' Sends the same five values as GetMobilFileList, with MitarbeiterNr still last.
            Me.InvokeAsync("GetMobilFileList", New Object() {Cert, Passwort, Version, Ordner, MitarbeiterNr}, Me.GetMobilFileListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMobilFileListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMobilFileListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMobilFileListCompleted(Me, New GetMobilFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' All five parameters are strings, the last one named Filter; the reply is a
        ''' clsFilelistResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetFirmaFileList", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFirmaFileList(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal Filter As String) As clsFilelistResponse
            ' Filter is sent as text exactly as given; this client applies no filtering to the
            ' list it gets back.
            Dim results() As Object = Me.Invoke("GetFirmaFileList", New Object() {Cert, Passwort, Version, Ordner, Filter})
            Return CType(results(0),clsFilelistResponse)
        End Function
        
        Public Overloads Sub GetFirmaFileListAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal Filter As String)
            Me.GetFirmaFileListAsync(Cert, Passwort, Version, Ordner, Filter, Nothing)
        End Sub
        
        Public Overloads Sub GetFirmaFileListAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal Filter As String, ByVal userState As Object)
            If (Me.GetFirmaFileListOperationCompleted Is Nothing) Then
                Me.GetFirmaFileListOperationCompleted = AddressOf Me.OnGetFirmaFileListOperationCompleted
            End If
            ' Sends the same five strings as GetFirmaFileList, in the same order.
            Me.InvokeAsync("GetFirmaFileList", New Object() {Cert, Passwort, Version, Ordner, Filter}, Me.GetFirmaFileListOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFirmaFileListOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFirmaFileListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFirmaFileListCompleted(Me, New GetFirmaFileListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The fifth parameter is named FileName here but DateiName in GetMobilFileOK and the Compr
        ''' operations; each name is an element name on the wire, so making them match would break
        ''' whichever operation was changed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetMobilFile", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMobilFile(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal FileName As String) As clsFileResponse
            Dim results() As Object = Me.Invoke("GetMobilFile", New Object() {Cert, Passwort, Version, Ordner, FileName})
            ' The file content sits in DateiDaten of the clsFileResponse, with ErrNr and ErrText
            ' beside it in the same reply.
            Return CType(results(0),clsFileResponse)
        End Function
        
        Public Overloads Sub GetMobilFileAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal FileName As String)
            Me.GetMobilFileAsync(Cert, Passwort, Version, Ordner, FileName, Nothing)
        End Sub
        
        Public Overloads Sub GetMobilFileAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal FileName As String, ByVal userState As Object)
            If (Me.GetMobilFileOperationCompleted Is Nothing) Then
                Me.GetMobilFileOperationCompleted = AddressOf Me.OnGetMobilFileOperationCompleted
            End If
            ' Sends the same five strings as GetMobilFile, FileName last.
            Me.InvokeAsync("GetMobilFile", New Object() {Cert, Passwort, Version, Ordner, FileName}, Me.GetMobilFileOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMobilFileOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMobilFileCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMobilFileCompleted(Me, New GetMobilFileCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same five-string shape as GetMobilFile, but with DateiName as the last element and a
        ''' clsErr reply that carries no file content.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetMobilFileOK", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMobilFileOK(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String) As clsErr
            Dim results() As Object = Me.Invoke("GetMobilFileOK", New Object() {Cert, Passwort, Version, Ordner, DateiName})
            Return CType(results(0),clsErr)
        End Function
        
        Public Overloads Sub GetMobilFileOKAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String)
            Me.GetMobilFileOKAsync(Cert, Passwort, Version, Ordner, DateiName, Nothing)
        End Sub
        
        Public Overloads Sub GetMobilFileOKAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String, ByVal userState As Object)
            If (Me.GetMobilFileOKOperationCompleted Is Nothing) Then
                Me.GetMobilFileOKOperationCompleted = AddressOf Me.OnGetMobilFileOKOperationCompleted
            End If
            ' Sends the same five strings as GetMobilFileOK, DateiName last.
            Me.InvokeAsync("GetMobilFileOK", New Object() {Cert, Passwort, Version, Ordner, DateiName}, Me.GetMobilFileOKOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMobilFileOKOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMobilFileOKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMobilFileOKCompleted(Me, New GetMobilFileOKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and clsErr reply as GetMobilFileOK, sent to the GetFirmaFileOK
        ''' operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetFirmaFileOK", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFirmaFileOK(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String) As clsErr
            Dim results() As Object = Me.Invoke("GetFirmaFileOK", New Object() {Cert, Passwort, Version, Ordner, DateiName})
            Return CType(results(0),clsErr)
        End Function
        
        Public Overloads Sub GetFirmaFileOKAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String)
            Me.GetFirmaFileOKAsync(Cert, Passwort, Version, Ordner, DateiName, Nothing)
        End Sub
        
        Public Overloads Sub GetFirmaFileOKAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String, ByVal userState As Object)
            If (Me.GetFirmaFileOKOperationCompleted Is Nothing) Then
                Me.GetFirmaFileOKOperationCompleted = AddressOf Me.OnGetFirmaFileOKOperationCompleted
            End If
            ' Sends the same five strings as GetFirmaFileOK.
            Me.InvokeAsync("GetFirmaFileOK", New Object() {Cert, Passwort, Version, Ordner, DateiName}, Me.GetFirmaFileOKOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFirmaFileOKOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFirmaFileOKCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFirmaFileOKCompleted(Me, New GetFirmaFileOKCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters as GetMobilFileOK; the reply is a clsFileResponse carrying file bytes in
        ''' DateiDaten.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetMobilFileCompr", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetMobilFileCompr(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String) As clsFileResponse
            Dim results() As Object = Me.Invoke("GetMobilFileCompr", New Object() {Cert, Passwort, Version, Ordner, DateiName})
            Return CType(results(0),clsFileResponse)
        End Function
        
        Public Overloads Sub GetMobilFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String)
            Me.GetMobilFileComprAsync(Cert, Passwort, Version, Ordner, DateiName, Nothing)
        End Sub
        
        Public Overloads Sub GetMobilFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String, ByVal userState As Object)
            If (Me.GetMobilFileComprOperationCompleted Is Nothing) Then
                Me.GetMobilFileComprOperationCompleted = AddressOf Me.OnGetMobilFileComprOperationCompleted
            End If
            ' Sends the same five strings as GetMobilFileCompr; the bytes arrive in
            ' e.Result.DateiDaten.
            Me.InvokeAsync("GetMobilFileCompr", New Object() {Cert, Passwort, Version, Ordner, DateiName}, Me.GetMobilFileComprOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetMobilFileComprOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetMobilFileComprCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetMobilFileComprCompleted(Me, New GetMobilFileComprCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same parameters and clsFileResponse reply as GetMobilFileCompr, sent to the
        ''' GetFirmaFileCompr operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/GetFirmaFileCompr", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetFirmaFileCompr(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String) As clsFileResponse
            Dim results() As Object = Me.Invoke("GetFirmaFileCompr", New Object() {Cert, Passwort, Version, Ordner, DateiName})
            Return CType(results(0),clsFileResponse)
        End Function
        
        Public Overloads Sub GetFirmaFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String)
            Me.GetFirmaFileComprAsync(Cert, Passwort, Version, Ordner, DateiName, Nothing)
        End Sub
        
        Public Overloads Sub GetFirmaFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal DateiName As String, ByVal userState As Object)
            If (Me.GetFirmaFileComprOperationCompleted Is Nothing) Then
                Me.GetFirmaFileComprOperationCompleted = AddressOf Me.OnGetFirmaFileComprOperationCompleted
            End If
            ' Sends the same five strings as GetFirmaFileCompr.
            Me.InvokeAsync("GetFirmaFileCompr", New Object() {Cert, Passwort, Version, Ordner, DateiName}, Me.GetFirmaFileComprOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetFirmaFileComprOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetFirmaFileComprCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetFirmaFileComprCompleted(Me, New GetFirmaFileComprCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Seven strings go out and the reply is read into a clsErr. IsFirmenPC is a String, not a
        ''' Boolean, so it is sent as text exactly as given.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://www.pn-software.org/PutMobilFileCompr", RequestNamespace:="http://www.pn-software.org/", ResponseNamespace:="http://www.pn-software.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function PutMobilFileCompr(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal IsFirmenPC As String, ByVal DateiName As String, ByVal DateiZipBase64 As String) As clsErr
            ' DateiZipBase64 is the last entry and is sent as text, as in PutToHW; the serializer
            ' does not encode it again.
            Dim results() As Object = Me.Invoke("PutMobilFileCompr", New Object() {Cert, Passwort, Version, Ordner, IsFirmenPC, DateiName, DateiZipBase64})
            Return CType(results(0),clsErr)
        End Function
        
        Public Overloads Sub PutMobilFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal IsFirmenPC As String, ByVal DateiName As String, ByVal DateiZipBase64 As String)
            ' Forwards all seven strings unchanged and adds Nothing as userState.
            Me.PutMobilFileComprAsync(Cert, Passwort, Version, Ordner, IsFirmenPC, DateiName, DateiZipBase64, Nothing)
        End Sub
        
        Public Overloads Sub PutMobilFileComprAsync(ByVal Cert As String, ByVal Passwort As String, ByVal Version As String, ByVal Ordner As String, ByVal IsFirmenPC As String, ByVal DateiName As String, ByVal DateiZipBase64 As String, ByVal userState As Object)
            If (Me.PutMobilFileComprOperationCompleted Is Nothing) Then
                Me.PutMobilFileComprOperationCompleted = AddressOf Me.OnPutMobilFileComprOperationCompleted
            End If
            ' Sends the same seven strings as PutMobilFileCompr, in the same order.
            Me.InvokeAsync("PutMobilFileCompr", New Object() {Cert, Passwort, Version, Ordner, IsFirmenPC, DateiName, DateiZipBase64}, Me.PutMobilFileComprOperationCompleted, userState)
        End Sub
        
        Private Sub OnPutMobilFileComprOperationCompleted(ByVal arg As Object)
            If (Not (Me.PutMobilFileComprCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' e.Result here is a clsErr; the handler sees the reply only if it is attached
                ' when the upload completes.
                RaiseEvent PutMobilFileComprCompleted(Me, New PutMobilFileComprCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with this userState. That call's
        ''' Completed event still fires, with Cancelled set to True.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Passes the same userState to the base class; through a SoapHttpClientProtocol
            ' reference the base method is reached directly, with the same effect.
            MyBase.CancelAsync(userState)
        End Sub
        
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A url of Nothing counts as not local, so no credentials are switched on for it.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed url makes the Uri constructor throw UriFormatException, so
            ' every address given to the Url property must be absolute.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' For an address with no explicit port, Uri.Port is the scheme's default, 80 for http
            ' and 443 for https, so such addresses always fail this test.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both conditions held; the host comparison is ordinal and ignores case, so
                ' LOCALHOST and localHost match alike.
                Return true
            End If
            ' Any other host, or localhost on a port below 1024, ends here.
            Return false
        End Function
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1434"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.pn-software.org/")>  _
    Partial Public Class clsErr
        
        ''' <summary>
        ''' An Integer field, so a reply without an ErrNr element leaves it at 0.
        ''' </summary>
        Private errNrField As Integer
        
        ''' <summary>
        ''' Stays Nothing when the reply has no ErrText element.
        ''' </summary>
        Private errTextField As String
        
        '''<remarks/>
        Public Property ErrNr() As Integer
            Get
                ' The XML serializer reads and writes through these public properties, and the
                ' property name ErrNr is the element name, so renaming it breaks the mapping to
                ' the reply.
                Return Me.errNrField
            End Get
            Set
                ' Called by the serializer while reading a reply; there is no range check, so any
                ' Integer the service sends is kept.
                Me.errNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrText() As String
            Get
                ' Returned as stored; Nothing when the service sent no text.
                Return Me.errTextField
            End Get
            Set
                ' Stores the reference as given, Nothing included.
                Me.errTextField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1434"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.pn-software.org/")>  _
    Partial Public Class clsFileResponse
        
        ''' <summary>
        ''' Same element name and default as ErrNr in clsErr; the two classes share no base type, so
        ''' code handling both reads each one separately.
        ''' </summary>
        Private errNrField As Integer
        
        ''' <summary>
        ''' Nothing when the reply has no ErrText element.
        ''' </summary>
        Private errTextField As String
        
        ''' <summary>
        ''' Holds decoded bytes; the base64Binary setting on DateiDaten makes the serializer turn
        ''' the Base64 text of the reply into this array.
        ''' </summary>
        Private dateiDatenField As Byte()
        
        '''<remarks/>
        Public Property ErrNr() As Integer
            Get
                ' Read by callers after a call and by the serializer when writing; the property
                ' name is the element name.
                Return Me.errNrField
            End Get
            Set
                Me.errNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrText() As String
            Get
                Return Me.errTextField
            End Get
            Set
                ' Stores the reference as given.
                Me.errTextField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")>  _
        Public Property DateiDaten() As Byte()
            Get
                ' Returns the array itself, not a copy, so a caller that changes its bytes changes
                ' this object's data.
                Return Me.dateiDatenField
            End Get
            Set
                ' Stores the reference given; later changes to that array show through this
                ' property.
                Me.dateiDatenField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1434"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.pn-software.org/")>  _
    Partial Public Class clsFilelistResponse
        
        ''' <summary>
        ''' Same ErrNr element as in clsErr and clsFileResponse, with 0 when absent.
        ''' </summary>
        Private errNrField As Integer
        
        ''' <summary>
        ''' Nothing when the reply has no ErrText element.
        ''' </summary>
        Private errTextField As String
        
        ''' <summary>
        ''' One string for the whole list; nothing in this class splits it, so any separator is
        ''' whatever the service puts there.
        ''' </summary>
        Private filelistField As String
        
        '''<remarks/>
        Public Property ErrNr() As Integer
            Get
                Return Me.errNrField
            End Get
            Set
                Me.errNrField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property ErrText() As String
            Get
                Return Me.errTextField
            End Get
            Set
                Me.errTextField = value
            End Set
        End Property
        
        '''<remarks/>
        Public Property Filelist() As String
            Get
                ' Returned as received; Nothing when the reply has no Filelist element.
                Return Me.filelistField
            End Get
            Set
                ' Stores the string as given.
                Me.filelistField = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "2.0.50727.1434"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.pn-software.org/")>  _
    Partial Public Class clsResponse
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub FunktionstestCompletedEventHandler(ByVal sender As Object, ByVal e As FunktionstestCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FunktionstestCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array the base class passed to the callback; only entry 0 is ever read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly creates these args; the last three values go to
        ''' the base class, which exposes them as Error, Cancelled and UserState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As String
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, and
                ' InvalidOperationException when it was cancelled, so handlers check e.Error and
                ' e.Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call; a Nothing entry gives Nothing, as in the
                ' blocking Funktionstest.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub PutToHWCompletedEventHandler(ByVal sender As Object, ByVal e As PutToHWCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PutToHWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept private; handlers reach entry 0 only through Result, which checks Error and
        ''' Cancelled first.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            ' Stored as given, without a copy.
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                ' Reading e.Result after a failed PutToHWAsync throws here instead of returning a
                ' clsErr, so a transport failure and the clsErr of a normal reply reach the
                ' handler by different routes.
                Me.RaiseExceptionIfNecessary
                ' Returns the clsErr read from a normal reply, or Nothing if entry 0 is Nothing.
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub PutToGemasCompletedEventHandler(ByVal sender As Object, ByVal e As PutToGemasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PutToGemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' One array per completed call; a new args object is built for each raised event, so args
        ''' from earlier calls keep their own results.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                ' Like every Result getter in this namespace, this checks Error and Cancelled
                ' before touching results.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetFromGemasCompletedEventHandler(ByVal sender As Object, ByVal e As GetFromGemasCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFromGemasCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetFromGemasOperationCompleted, which passes the
        ''' InvokeCompletedEventArgs values straight through.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' A clsResponse with no members of its own; a handler can only compare it with
                ' Nothing.
                Return CType(Me.results(0),clsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetFromHWCompletedEventHandler(ByVal sender As Object, ByVal e As GetFromHWCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFromHWCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetFromHWOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsResponse
            Get
                ' Throws for a failed or cancelled GetFromHWAsync call before results is indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub TestGetCompletedEventHandler(ByVal sender As Object, ByVal e As TestGetCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TestGetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnTestGetOperationCompleted; TestGet sent no values, but the reply array
        ''' still has its result in entry 0.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsResponse
            Get
                ' Throws for a failed or cancelled TestGetAsync call before results is indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub TestPutCompletedEventHandler(ByVal sender As Object, ByVal e As TestPutCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TestPutCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnTestPutOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                ' Throws for a failed or cancelled TestPutAsync call; otherwise the clsErr from
                ' the reply follows.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub TestGetFileCompletedEventHandler(ByVal sender As Object, ByVal e As TestGetFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TestGetFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnTestGetFileOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFileResponse
            Get
                ' Throws for a failed or cancelled TestGetFileAsync call before results is
                ' indexed.
                Me.RaiseExceptionIfNecessary
                ' DateiDaten inside the returned clsFileResponse is already a byte array; no
                ' Base64 decoding is left to the handler.
                Return CType(Me.results(0),clsFileResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub TestGetFileListCompletedEventHandler(ByVal sender As Object, ByVal e As TestGetFileListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TestGetFileListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnTestGetFileListOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFilelistResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsFilelistResponse, whose Filelist holds the list as one string.
                Return CType(Me.results(0),clsFilelistResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetMobilFileListCompletedEventHandler(ByVal sender As Object, ByVal e As GetMobilFileListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMobilFileListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetMobilFileListOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFilelistResponse
            Get
                ' Throws for a failed or cancelled GetMobilFileListAsync call before results is
                ' indexed.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clsFilelistResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetFirmaFileListCompletedEventHandler(ByVal sender As Object, ByVal e As GetFirmaFileListCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFirmaFileListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetFirmaFileListOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFilelistResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsFilelistResponse; the list is as the service sent it, with no
                ' filtering done here.
                Return CType(Me.results(0),clsFilelistResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetMobilFileCompletedEventHandler(ByVal sender As Object, ByVal e As GetMobilFileCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMobilFileCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetMobilFileOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFileResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsFileResponse; its DateiDaten array is the one this args object
                ' holds, not a copy.
                Return CType(Me.results(0),clsFileResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetMobilFileOKCompletedEventHandler(ByVal sender As Object, ByVal e As GetMobilFileOKCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMobilFileOKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetMobilFileOKOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsErr read from a normal reply; it carries no file content.
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetFirmaFileOKCompletedEventHandler(ByVal sender As Object, ByVal e As GetFirmaFileOKCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFirmaFileOKCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetFirmaFileOKOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsErr read from a normal reply, or Nothing if entry 0 is Nothing.
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetMobilFileComprCompletedEventHandler(ByVal sender As Object, ByVal e As GetMobilFileComprCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetMobilFileComprCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetMobilFileComprOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFileResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsFileResponse with the decoded bytes in DateiDaten.
                Return CType(Me.results(0),clsFileResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub GetFirmaFileComprCompletedEventHandler(ByVal sender As Object, ByVal e As GetFirmaFileComprCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetFirmaFileComprCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnGetFirmaFileComprOperationCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsFileResponse
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the clsFileResponse with the decoded bytes in DateiDaten.
                Return CType(Me.results(0),clsFileResponse)
            End Get
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434")>  _
    Public Delegate Sub PutMobilFileComprCompletedEventHandler(ByVal sender As Object, ByVal e As PutMobilFileComprCompletedEventArgs)
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.1434"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class PutMobilFileComprCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the reply array for one PutMobilFileComprAsync call.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OnPutMobilFileComprOperationCompleted, which passes the
        ''' InvokeCompletedEventArgs values straight through.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        '''<remarks/>
        Public ReadOnly Property Result() As clsErr
            Get
                ' Throws for a failed or cancelled PutMobilFileComprAsync call before results is
                ' indexed.
                Me.RaiseExceptionIfNecessary
                ' Returns the clsErr read from a normal reply, or Nothing if entry 0 is Nothing.
                Return CType(Me.results(0),clsErr)
            End Get
        End Property
    End Class
End Namespace

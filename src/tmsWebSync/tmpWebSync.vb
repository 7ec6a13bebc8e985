Option Strict Off
Option Explicit On

Namespace tmsWebSync
    
    ''' <summary>
    ''' Client for the tmpWebSync SOAP service. Each operation has three parts: a blocking function,
    ''' two Async overloads, and a private handler that raises the matching Completed event. The
    ''' handler runs through a SendOrPostCallback on the synchronization context captured when the
    ''' call started. So a call begun on a Windows Forms thread reports back on that thread.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="tmpWebSyncSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class tmpWebSync
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each callback field is filled the first time its Async method runs and is then reused.
        ''' Every pending call of the same operation shares one callback and one event, so callers
        ''' tell concurrent calls apart only by their userState.
        ''' </summary>
        Private dmGetConnectionStringOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' The blocking HelloWorld never reads this field. Only HelloWorldAsync fills it and passes
        ''' it on.
        ''' </summary>
        Private HelloWorldOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Bound to this instance's own handler, so each completion is reported by the same client
        ''' object that started the call, even when several clients exist side by side.
        ''' </summary>
        Private setChallanToWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmGetGatePassRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmGetGatePassDetailRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmUploadGatePassRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmExecuteQueryStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmUploadCsvFileToWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private asGetConnectionSTringAccordingToLicNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmDownloadCSVFILeToWndOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmCreateCsvFileToDownLoad_WND_29122015OperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmCreateCsvFileToDownLoad_WNDOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Paired with OndmGetLastUploadedRecordOperationCompleted through the AddressOf in
        ''' dmGetLastUploadedRecordAsync. Renaming that handler means updating that one line, since
        ''' nothing else in this class refers to it.
        ''' </summary>
        Private dmGetLastUploadedRecordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has chosen credentials, or when the URL was not local at
        ''' construction. While it is False, moving Url away from the local host clears
        ''' UseDefaultCredentials again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings first, so the credential decision below
        ''' depends on the configured URL and not on one a caller sets later.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the protocol's own defaults for Url and
            ' UseDefaultCredentials are in place before this class inspects or changes them.
            MyBase.New
            ' This goes through the shadowed Url setter. MyBase.Url is still Nothing here, so the
            ' reset check finds no local URL and the value is only stored.
            Me.Url = My.MySettings.Default.PMS_IE_tmsWebSync1_tmpWebSync
            ' Default Windows credentials are switched on only for a local endpoint. The flag
            ' stays False so a later move to another host can switch them off again.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' Goes through the shadowed setter, which switches credentials on in the base and
                ' also raises useDefaultCredentialsSetExplicitly as a side effect.
                Me.UseDefaultCredentials = true
                ' Must come after the line above. The setter has just set the flag to True, and
                ' lowering it here keeps the Url setter able to switch credentials off later. With
                ' the two lines swapped, the flag would end up True and a move to a remote host
                ' would keep Windows credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a remote endpoint the credentials are left at the base default. Marking them
                ' explicit stops the Url setter from touching them later.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows, not Overrides: code holding this object as SoapHttpClientProtocol or
        ''' WebClientProtocol sets the base Url directly and skips the credential reset below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reads straight from the base, so this getter and a base-typed reference always
                ' report the same URL.
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property, not the shadowed one, so the flag stays False. If
                    ' the URL later returns to the local host, credentials stay off. Within this
                    ' class they are switched on again only by the constructor or by a caller's
                    ' explicit assignment.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the test, because the test reads the old URL from MyBase.Url.
                ' Storing first would compare the new URL with itself, and the reset would never
                ' happen.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows as well: setting UseDefaultCredentials through a base-typed reference does not
        ''' raise the explicit flag.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading has no side effect. Only the setter changes the explicit flag.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any explicit assignment, even to the current value, stops the Url setter from
                ' resetting credentials from then on.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Events are raised only by the private completion handlers below. Each event fires once
        ''' per finished Async call, whether it succeeded, failed or was cancelled.
        ''' </summary>
        Public Event dmGetConnectionStringCompleted As dmGetConnectionStringCompletedEventHandler
        
        ''' <summary>
        ''' VB backs this event with a hidden HelloWorldCompletedEvent delegate field.
        ''' OnHelloWorldOperationCompleted tests that field, and AddHandler and RemoveHandler change
        ''' it.
        ''' </summary>
        Public Event HelloWorldCompleted As HelloWorldCompletedEventHandler
        
        Public Event setChallanToWebCompleted As setChallanToWebCompletedEventHandler
        
        Public Event dmGetGatePassRecordCompleted As dmGetGatePassRecordCompletedEventHandler
        
        Public Event dmGetGatePassDetailRecordCompleted As dmGetGatePassDetailRecordCompletedEventHandler
        
        ''' <summary>
        ''' Fires only for calls started by dmUploadGatePassRecordAsync. The blocking
        ''' dmUploadGatePassRecord returns its String directly and raises nothing.
        ''' </summary>
        Public Event dmUploadGatePassRecordCompleted As dmUploadGatePassRecordCompletedEventHandler
        
        Public Event dmExecuteQueryStringCompleted As dmExecuteQueryStringCompletedEventHandler
        
        Public Event dmUploadCsvFileToWebCompleted As dmUploadCsvFileToWebCompletedEventHandler
        
        Public Event asGetConnectionSTringAccordingToLicNoCompleted As asGetConnectionSTringAccordingToLicNoCompletedEventHandler
        
        ''' <summary>
        ''' A handler attached here hears only completions of the _G02122015 operation. The event
        ''' below is separate, although both carry a String result.
        ''' </summary>
        Public Event dmPrepareDataFromCsvToExecuteOnWEB_G02122015Completed As dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEventHandler
        
        Public Event dmPrepareDataFromCsvToExecuteOnWEBCompleted As dmPrepareDataFromCsvToExecuteOnWEBCompletedEventHandler
        
        Public Event dmDownloadCSVFILeToWndCompleted As dmDownloadCSVFILeToWndCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for dmCreateCsvFileToDownLoad_WND_29122015Async. The dated and undated
        ''' download operations each need their own handler.
        ''' </summary>
        Public Event dmCreateCsvFileToDownLoad_WND_29122015Completed As dmCreateCsvFileToDownLoad_WND_29122015CompletedEventHandler
        
        Public Event dmCreateCsvFileToDownLoad_WNDCompleted As dmCreateCsvFileToDownLoad_WNDCompletedEventHandler
        
        Public Event dmGetLastUploadedRecordCompleted As dmGetLastUploadedRecordCompletedEventHandler
        
        ''' <summary>
        ''' The first argument is the SOAPAction header the server dispatches on, so it must match
        ''' the server's operation exactly. Wrapped literal style puts the parameters, by name,
        ''' inside one element named after the operation.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetConnectionString", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetConnectionString() As String
            ' The string passed to Invoke must equal this function's own name, because the base
            ' class finds the attribute above by that name. Renaming the function alone breaks the
            ' call. The empty array means the operation takes no parameters.
            Dim results() As Object = Me.Invoke("dmGetConnectionString", New Object(-1) {})
            ' Element 0 holds the return value. A SOAP fault is thrown from Invoke as a
            ' SoapException before this line. A result of another type fails here with an
            ' InvalidCastException.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Passes Nothing as userState. Such calls cannot be told apart in the Completed event or
        ''' cancelled one by one.
        ''' </summary>
        Public Overloads Sub dmGetConnectionStringAsync()
            Me.dmGetConnectionStringAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Does the real work; the overload above only supplies Nothing. The userState given here
        ''' comes back unchanged as e.UserState in dmGetConnectionStringCompleted.
        ''' </summary>
        Public Overloads Sub dmGetConnectionStringAsync(ByVal userState As Object)
            ' The callback is built once and reused. Without it InvokeAsync would have nothing to
            ' post the result to.
            If (Me.dmGetConnectionStringOperationCompleted Is Nothing) Then
                Me.dmGetConnectionStringOperationCompleted = AddressOf Me.OndmGetConnectionStringOperationCompleted
            End If
            ' Returns at once. The result, error or cancellation arrives only through
            ' dmGetConnectionStringCompleted.
            Me.InvokeAsync("dmGetConnectionString", New Object(-1) {}, Me.dmGetConnectionStringOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' SendOrPostCallback takes a single Object, so the argument arrives untyped. InvokeAsync
        ''' fills it with the InvokeCompletedEventArgs it built for this call.
        ''' </summary>
        Private Sub OndmGetConnectionStringOperationCompleted(ByVal arg As Object)
            ' dmGetConnectionStringCompletedEvent is the delegate field VB creates behind the
            ' event. When no handler is attached, the outcome, errors included, is dropped without
            ' notice.
            If (Not (Me.dmGetConnectionStringCompletedEvent) Is Nothing) Then
                ' The cast matches what InvokeAsync posts to this callback. The base values are
                ' then copied into the operation's own args type, which adds a typed Result.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed on unchanged, so the caller
                ' must check Error and Cancelled before using the result.
                RaiseEvent dmGetConnectionStringCompleted(Me, New dmGetConnectionStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Wrapped literal style here means the request body is a HelloWorld element in the tempuri
        ''' namespace with one child element, named branchname after the parameter.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/HelloWorld", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HelloWorld(ByVal branchname As String) As String
            ' The argument array must list values in the same order as the function's parameters,
            ' because the serializer pairs them by position.
            Dim results() As Object = Me.Invoke("HelloWorld", New Object() {branchname})
            ' A nil or missing result element comes back as Nothing in results(0), and CType then
            ' yields Nothing rather than an empty string.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards to the two-argument overload with Nothing, so the completion carries no state
        ''' to match it against.
        ''' </summary>
        Public Overloads Sub HelloWorldAsync(ByVal branchname As String)
            Me.HelloWorldAsync(branchname, Nothing)
        End Sub
        
        Public Overloads Sub HelloWorldAsync(ByVal branchname As String, ByVal userState As Object)
            ' The test and the assignment are not locked. If two threads make the first call at
            ' once, both may assign, but each delegate targets the same method, so either
            ' assignment works.
            If (Me.HelloWorldOperationCompleted Is Nothing) Then
                Me.HelloWorldOperationCompleted = AddressOf Me.OnHelloWorldOperationCompleted
            End If
            ' branchname goes into a new array on each call, so reassigning the caller's variable
            ' afterwards does not change the queued request.
            Me.InvokeAsync("HelloWorld", New Object() {branchname}, Me.HelloWorldOperationCompleted, userState)
        End Sub
        
        Private Sub OnHelloWorldOperationCompleted(ByVal arg As Object)
            If (Not (Me.HelloWorldCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent HelloWorldCompleted(Me, New HelloWorldCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' branchName, lDt and lDtDtl become child elements of the setChallanToWeb request element,
        ''' in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/setChallanToWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function setChallanToWeb(ByVal branchName As String, ByVal lDt As System.Data.DataTable, ByVal lDtDtl As System.Data.DataTable) As String
            ' Both DataTables are sent as XML with their schema. A DataTable without a TableName
            ' cannot be serialized and fails here before anything is sent.
            Dim results() As Object = Me.Invoke("setChallanToWeb", New Object() {branchName, lDt, lDtDtl})
            ' The String reply is the only thing returned. The two tables passed in are not
            ' updated from the response.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub setChallanToWebAsync(ByVal branchName As String, ByVal lDt As System.Data.DataTable, ByVal lDtDtl As System.Data.DataTable)
            Me.setChallanToWebAsync(branchName, lDt, lDtDtl, Nothing)
        End Sub
        
        Public Overloads Sub setChallanToWebAsync(ByVal branchName As String, ByVal lDt As System.Data.DataTable, ByVal lDtDtl As System.Data.DataTable, ByVal userState As Object)
            If (Me.setChallanToWebOperationCompleted Is Nothing) Then
                Me.setChallanToWebOperationCompleted = AddressOf Me.OnsetChallanToWebOperationCompleted
            End If
            ' The two tables are serialized when the request is written, so changing them before
            ' the Completed event fires can change what is sent.
            Me.InvokeAsync("setChallanToWeb", New Object() {branchName, lDt, lDtDtl}, Me.setChallanToWebOperationCompleted, userState)
        End Sub
        
        Private Sub OnsetChallanToWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.setChallanToWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The handler hands on invokeArgs.Results without indexing it, so nothing here
                ' depends on the array holding an element. Indexing happens only in Result, after
                ' its error check.
                RaiseEvent setChallanToWebCompleted(Me, New setChallanToWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The return type is a DataTable, so the response carries an inline XML schema followed by
        ''' the rows, and the serializer rebuilds the table from both.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetGatePassRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetGatePassRecord(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date) As System.Data.DataTable
            ' Each Date travels as an xsd:dateTime whose time-zone part follows its Kind. Local,
            ' Utc and Unspecified values of the same clock time can therefore reach the server
            ' differently.
            Dim results() As Object = Me.Invoke("dmGetGatePassRecord", New Object() {branchName, fromDate, Todate})
            ' The table is built from the response and belongs to the caller; changing it does not
            ' affect the server. A nil result element gives Nothing, so test before reading Rows.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub dmGetGatePassRecordAsync(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date)
            Me.dmGetGatePassRecordAsync(branchName, fromDate, Todate, Nothing)
        End Sub
        
        Public Overloads Sub dmGetGatePassRecordAsync(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date, ByVal userState As Object)
            If (Me.dmGetGatePassRecordOperationCompleted Is Nothing) Then
                Me.dmGetGatePassRecordOperationCompleted = AddressOf Me.OndmGetGatePassRecordOperationCompleted
            End If
            ' The range values are fixed when the call is queued. Date is a value type, so Nothing
            ' here becomes Date.MinValue, not an absent element.
            Me.InvokeAsync("dmGetGatePassRecord", New Object() {branchName, fromDate, Todate}, Me.dmGetGatePassRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OndmGetGatePassRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmGetGatePassRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The args wrap the DataTable deserialized for this call. Every handler of
                ' dmGetGatePassRecordCompleted reads that same instance through e.Result.
                RaiseEvent dmGetGatePassRecordCompleted(Me, New dmGetGatePassRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetGatePassDetailRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetGatePassDetailRecord(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date) As System.Data.DataTable
            ' Takes the same three arguments, in the same order, as dmGetGatePassRecord and
            ' differs only in operation name. Header rows and detail rows for one date range
            ' therefore come from two separate requests.
            Dim results() As Object = Me.Invoke("dmGetGatePassDetailRecord", New Object() {branchName, fromDate, Todate})
            ' Follows the same rule as the header query: a nil result gives Nothing, so callers
            ' must test it before use.
            Return CType(results(0),System.Data.DataTable)
        End Function
        
        Public Overloads Sub dmGetGatePassDetailRecordAsync(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date)
            Me.dmGetGatePassDetailRecordAsync(branchName, fromDate, Todate, Nothing)
        End Sub
        
        Public Overloads Sub dmGetGatePassDetailRecordAsync(ByVal branchName As String, ByVal fromDate As Date, ByVal Todate As Date, ByVal userState As Object)
            If (Me.dmGetGatePassDetailRecordOperationCompleted Is Nothing) Then
                Me.dmGetGatePassDetailRecordOperationCompleted = AddressOf Me.OndmGetGatePassDetailRecordOperationCompleted
            End If
            ' Started separately from dmGetGatePassRecordAsync, so the two completions can arrive
            ' in either order. Code that joins header and detail rows has to wait for both events.
            Me.InvokeAsync("dmGetGatePassDetailRecord", New Object() {branchName, fromDate, Todate}, Me.dmGetGatePassDetailRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OndmGetGatePassDetailRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmGetGatePassDetailRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmGetGatePassDetailRecordCompleted(Me, New dmGetGatePassDetailRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends two DataTables after a branch name, as setChallanToWeb does, but under its own
        ''' SOAPAction, so the server treats the two uploads as different operations.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmUploadGatePassRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmUploadGatePassRecord(ByVal branchName As String, ByVal dtGP As System.Data.DataTable, ByVal dtGPD As System.Data.DataTable) As String
            ' Header and detail tables go in one request, in the order gate pass then detail,
            ' matching the parameter order of the server operation.
            Dim results() As Object = Me.Invoke("dmUploadGatePassRecord", New Object() {branchName, dtGP, dtGPD})
            ' The String reply is passed back as received; this client does not interpret it.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmUploadGatePassRecordAsync(ByVal branchName As String, ByVal dtGP As System.Data.DataTable, ByVal dtGPD As System.Data.DataTable)
            Me.dmUploadGatePassRecordAsync(branchName, dtGP, dtGPD, Nothing)
        End Sub
        
        Public Overloads Sub dmUploadGatePassRecordAsync(ByVal branchName As String, ByVal dtGP As System.Data.DataTable, ByVal dtGPD As System.Data.DataTable, ByVal userState As Object)
            If (Me.dmUploadGatePassRecordOperationCompleted Is Nothing) Then
                Me.dmUploadGatePassRecordOperationCompleted = AddressOf Me.OndmUploadGatePassRecordOperationCompleted
            End If
            ' The three arguments keep the order of the blocking dmUploadGatePassRecord. Passing
            ' the tables the other way round would still serialize, because both are DataTables.
            Me.InvokeAsync("dmUploadGatePassRecord", New Object() {branchName, dtGP, dtGPD}, Me.dmUploadGatePassRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OndmUploadGatePassRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmUploadGatePassRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmUploadGatePassRecordCompleted(Me, New dmUploadGatePassRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The three String parameters become three child elements, LicNo, queryString and
        ''' forWhome, in that order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmExecuteQueryString", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmExecuteQueryString(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String) As String
            ' queryString travels as plain text in the SOAP body. What the server does with it and
            ' with forWhome is decided on the server.
            Dim results() As Object = Me.Invoke("dmExecuteQueryString", New Object() {LicNo, queryString, forWhome})
            ' The reply is a plain String. Any structure in it is for the caller to parse.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmExecuteQueryStringAsync(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String)
            Me.dmExecuteQueryStringAsync(LicNo, queryString, forWhome, Nothing)
        End Sub
        
        Public Overloads Sub dmExecuteQueryStringAsync(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String, ByVal userState As Object)
            If (Me.dmExecuteQueryStringOperationCompleted Is Nothing) Then
                Me.dmExecuteQueryStringOperationCompleted = AddressOf Me.OndmExecuteQueryStringOperationCompleted
            End If
            ' Returns without waiting for the reply. A SOAP fault from the server shows up as
            ' e.Error in dmExecuteQueryStringCompleted, not as an exception from this method.
            Me.InvokeAsync("dmExecuteQueryString", New Object() {LicNo, queryString, forWhome}, Me.dmExecuteQueryStringOperationCompleted, userState)
        End Sub
        
        Private Sub OndmExecuteQueryStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmExecuteQueryStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmExecuteQueryStringCompleted(Me, New dmExecuteQueryStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary data type makes the serializer write fileByte as base64 text, which
        ''' uses four characters for every three bytes. Example: a 3,000-byte file becomes 4,000
        ''' characters in the request.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmUploadCsvFileToWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmUploadCsvFileToWeb(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal fileByte As Byte(), ByVal licNo As String) As String
            ' Nothing for fileByte is serialized as an absent or nil element, not as an empty
            ' file.
            Dim results() As Object = Me.Invoke("dmUploadCsvFileToWeb", New Object() {_TableM, _TableDe, pkField, fileByte, licNo})
            ' The String reply is the only confirmation. The byte array sent is not changed by the
            ' call.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmUploadCsvFileToWebAsync(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, ByVal fileByte As Byte(), ByVal licNo As String)
            Me.dmUploadCsvFileToWebAsync(_TableM, _TableDe, pkField, fileByte, licNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' The Async overloads have no XmlElement attribute on fileByte, yet the encoding is the
        ''' same. InvokeAsync looks up the blocking method by the name passed in and uses that
        ''' method's attributes.
        ''' </summary>
        Public Overloads Sub dmUploadCsvFileToWebAsync(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, ByVal fileByte As Byte(), ByVal licNo As String, ByVal userState As Object)
            If (Me.dmUploadCsvFileToWebOperationCompleted Is Nothing) Then
                Me.dmUploadCsvFileToWebOperationCompleted = AddressOf Me.OndmUploadCsvFileToWebOperationCompleted
            End If
            ' A large fileByte is held until the request is written, so memory for the whole file
            ' plus its base64 text is in use during the call.
            Me.InvokeAsync("dmUploadCsvFileToWeb", New Object() {_TableM, _TableDe, pkField, fileByte, licNo}, Me.dmUploadCsvFileToWebOperationCompleted, userState)
        End Sub
        
        Private Sub OndmUploadCsvFileToWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmUploadCsvFileToWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmUploadCsvFileToWebCompleted(Me, New dmUploadCsvFileToWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes only LicNo, whereas dmGetConnectionString sends no parameters at all. Both return
        ''' a String read from element 0 in the same way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/asGetConnectionSTringAccordingToLicNo", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function asGetConnectionSTringAccordingToLicNo(ByVal LicNo As String) As String
            Dim results() As Object = Me.Invoke("asGetConnectionSTringAccordingToLicNo", New Object() {LicNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub asGetConnectionSTringAccordingToLicNoAsync(ByVal LicNo As String)
            Me.asGetConnectionSTringAccordingToLicNoAsync(LicNo, Nothing)
        End Sub
        
        Public Overloads Sub asGetConnectionSTringAccordingToLicNoAsync(ByVal LicNo As String, ByVal userState As Object)
            If (Me.asGetConnectionSTringAccordingToLicNoOperationCompleted Is Nothing) Then
                Me.asGetConnectionSTringAccordingToLicNoOperationCompleted = AddressOf Me.OnasGetConnectionSTringAccordingToLicNoOperationCompleted
            End If
            Me.InvokeAsync("asGetConnectionSTringAccordingToLicNo", New Object() {LicNo}, Me.asGetConnectionSTringAccordingToLicNoOperationCompleted, userState)
        End Sub
        
        Private Sub OnasGetConnectionSTringAccordingToLicNoOperationCompleted(ByVal arg As Object)
            If (Not (Me.asGetConnectionSTringAccordingToLicNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent asGetConnectionSTringAccordingToLicNoCompleted(Me, New asGetConnectionSTringAccordingToLicNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This operation and dmPrepareDataFromCsvToExecuteOnWEB take the same four parameters.
        ''' Only the SOAPAction and operation name tell the server which one is meant.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmPrepareDataFromCsvToExecuteOnWEB_G02122015", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmPrepareDataFromCsvToExecuteOnWEB_G02122015(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String) As String
            ' Empty or Nothing strings are sent as they are. Nothing here checks the four values
            ' before the request is made.
            Dim results() As Object = Me.Invoke("dmPrepareDataFromCsvToExecuteOnWEB_G02122015", New Object() {_pkcol, _tableMain, _tableDe, LicNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmPrepareDataFromCsvToExecuteOnWEB_G02122015Async(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String)
            Me.dmPrepareDataFromCsvToExecuteOnWEB_G02122015Async(_pkcol, _tableMain, _tableDe, LicNo, Nothing)
        End Sub
        
        ''' <summary>
        ''' Completion goes only to dmPrepareDataFromCsvToExecuteOnWEB_G02122015Completed and never
        ''' to the undated variant's event, because each variant has its own callback field.
        ''' </summary>
        Public Overloads Sub dmPrepareDataFromCsvToExecuteOnWEB_G02122015Async(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String, ByVal userState As Object)
            If (Me.dmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted Is Nothing) Then
                Me.dmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted = AddressOf Me.OndmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted
            End If
            Me.InvokeAsync("dmPrepareDataFromCsvToExecuteOnWEB_G02122015", New Object() {_pkcol, _tableMain, _tableDe, LicNo}, Me.dmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted, userState)
        End Sub
        
        Private Sub OndmPrepareDataFromCsvToExecuteOnWEB_G02122015OperationCompleted(ByVal arg As Object)
            If (Not (Me.dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmPrepareDataFromCsvToExecuteOnWEB_G02122015Completed(Me, New dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmPrepareDataFromCsvToExecuteOnWEB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmPrepareDataFromCsvToExecuteOnWEB(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String) As String
            ' Same argument order as the variant above: key column, main table, detail table,
            ' licence number.
            Dim results() As Object = Me.Invoke("dmPrepareDataFromCsvToExecuteOnWEB", New Object() {_pkcol, _tableMain, _tableDe, LicNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmPrepareDataFromCsvToExecuteOnWEBAsync(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String)
            Me.dmPrepareDataFromCsvToExecuteOnWEBAsync(_pkcol, _tableMain, _tableDe, LicNo, Nothing)
        End Sub
        
        Public Overloads Sub dmPrepareDataFromCsvToExecuteOnWEBAsync(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String, ByVal userState As Object)
            If (Me.dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted Is Nothing) Then
                Me.dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted = AddressOf Me.OndmPrepareDataFromCsvToExecuteOnWEBOperationCompleted
            End If
            ' Has its own callback field and event, so a handler for this variant and one for the
            ' _G02122015 variant each receive only their own operation's completions.
            Me.InvokeAsync("dmPrepareDataFromCsvToExecuteOnWEB", New Object() {_pkcol, _tableMain, _tableDe, LicNo}, Me.dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted, userState)
        End Sub
        
        Private Sub OndmPrepareDataFromCsvToExecuteOnWEBOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmPrepareDataFromCsvToExecuteOnWEBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmPrepareDataFromCsvToExecuteOnWEBCompleted(Me, New dmPrepareDataFromCsvToExecuteOnWEBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary attribute on the return type makes the serializer decode the result
        ''' text back to bytes. Example: 8,000 base64 characters decode to at most 6,000 bytes.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmDownloadCSVFILeToWnd", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmDownloadCSVFILeToWnd(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String, ByVal licno As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("dmDownloadCSVFILeToWnd", New Object() {tableM, tableD, PkFl, licno})
            ' The whole file is returned in one response, so its full size, plus base64 growth on
            ' the wire, is held in memory at once.
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub dmDownloadCSVFILeToWndAsync(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String, ByVal licno As String)
            Me.dmDownloadCSVFILeToWndAsync(tableM, tableD, PkFl, licno, Nothing)
        End Sub
        
        Public Overloads Sub dmDownloadCSVFILeToWndAsync(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String, ByVal licno As String, ByVal userState As Object)
            If (Me.dmDownloadCSVFILeToWndOperationCompleted Is Nothing) Then
                Me.dmDownloadCSVFILeToWndOperationCompleted = AddressOf Me.OndmDownloadCSVFILeToWndOperationCompleted
            End If
            ' e.Result in dmDownloadCSVFILeToWndCompleted gives the same kind of Byte array the
            ' blocking call returns. This class does not write the bytes to disk.
            Me.InvokeAsync("dmDownloadCSVFILeToWnd", New Object() {tableM, tableD, PkFl, licno}, Me.dmDownloadCSVFILeToWndOperationCompleted, userState)
        End Sub
        
        Private Sub OndmDownloadCSVFILeToWndOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmDownloadCSVFILeToWndCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results(0) holds the bytes, and dmDownloadCSVFILeToWndCompletedEventArgs.Result
                ' casts them back to a Byte array after its error check.
                RaiseEvent dmDownloadCSVFILeToWndCompleted(Me, New dmDownloadCSVFILeToWndCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Returns a String rather than bytes. Among these operations, dmDownloadCSVFILeToWnd is
        ''' the one whose result is a Byte array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmCreateCsvFileToDownLoad_WND_29122015", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmCreateCsvFileToDownLoad_WND_29122015(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String) As String
            ' Differs from dmCreateCsvFileToDownLoad_WND only in having no dateFilter and in its
            ' operation name.
            Dim results() As Object = Me.Invoke("dmCreateCsvFileToDownLoad_WND_29122015", New Object() {type, typeDetail, pkField, licNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmCreateCsvFileToDownLoad_WND_29122015Async(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String)
            Me.dmCreateCsvFileToDownLoad_WND_29122015Async(type, typeDetail, pkField, licNo, Nothing)
        End Sub
        
        Public Overloads Sub dmCreateCsvFileToDownLoad_WND_29122015Async(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String, ByVal userState As Object)
            If (Me.dmCreateCsvFileToDownLoad_WND_29122015OperationCompleted Is Nothing) Then
                Me.dmCreateCsvFileToDownLoad_WND_29122015OperationCompleted = AddressOf Me.OndmCreateCsvFileToDownLoad_WND_29122015OperationCompleted
            End If
            Me.InvokeAsync("dmCreateCsvFileToDownLoad_WND_29122015", New Object() {type, typeDetail, pkField, licNo}, Me.dmCreateCsvFileToDownLoad_WND_29122015OperationCompleted, userState)
        End Sub
        
        Private Sub OndmCreateCsvFileToDownLoad_WND_29122015OperationCompleted(ByVal arg As Object)
            If (Not (Me.dmCreateCsvFileToDownLoad_WND_29122015CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmCreateCsvFileToDownLoad_WND_29122015Completed(Me, New dmCreateCsvFileToDownLoad_WND_29122015CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' dateFilter is the fifth and last element of the request. Because it is a String, the
        ''' client does no date conversion or time-zone handling, unlike the Date parameters of the
        ''' gate pass queries.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmCreateCsvFileToDownLoad_WND", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmCreateCsvFileToDownLoad_WND(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String, ByVal dateFilter As String) As String
            ' A Nothing dateFilter is passed through as Nothing, not turned into an empty string,
            ' so that request differs from one sent with an empty string.
            Dim results() As Object = Me.Invoke("dmCreateCsvFileToDownLoad_WND", New Object() {type, typeDetail, pkField, licNo, dateFilter})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmCreateCsvFileToDownLoad_WNDAsync(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String, ByVal dateFilter As String)
            Me.dmCreateCsvFileToDownLoad_WNDAsync(type, typeDetail, pkField, licNo, dateFilter, Nothing)
        End Sub
        
        Public Overloads Sub dmCreateCsvFileToDownLoad_WNDAsync(ByVal type As String, ByVal typeDetail As String, ByVal pkField As String, ByVal licNo As String, ByVal dateFilter As String, ByVal userState As Object)
            If (Me.dmCreateCsvFileToDownLoad_WNDOperationCompleted Is Nothing) Then
                Me.dmCreateCsvFileToDownLoad_WNDOperationCompleted = AddressOf Me.OndmCreateCsvFileToDownLoad_WNDOperationCompleted
            End If
            Me.InvokeAsync("dmCreateCsvFileToDownLoad_WND", New Object() {type, typeDetail, pkField, licNo, dateFilter}, Me.dmCreateCsvFileToDownLoad_WNDOperationCompleted, userState)
        End Sub
        
        Private Sub OndmCreateCsvFileToDownLoad_WNDOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmCreateCsvFileToDownLoad_WNDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmCreateCsvFileToDownLoad_WNDCompleted(Me, New dmCreateCsvFileToDownLoad_WNDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The seven parameters mix types: branchno travels as xsd:int and IsChalan as xsd:boolean,
        ''' written as true or false, while the other five are strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetLastUploadedRecord", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetLastUploadedRecord(ByVal tableName As String, ByVal pkField As String, ByVal DtFld As String, ByVal dtValue As String, ByVal branchno As Integer, ByVal licNo As String, ByVal IsChalan As Boolean) As String
            ' The array order must follow the parameter list exactly. Swapping DtFld and dtValue,
            ' both Strings, would still compile and serialize.
            Dim results() As Object = Me.Invoke("dmGetLastUploadedRecord", New Object() {tableName, pkField, DtFld, dtValue, branchno, licNo, IsChalan})
            ' The result is a String, and any record it describes must be parsed by the caller.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmGetLastUploadedRecordAsync(ByVal tableName As String, ByVal pkField As String, ByVal DtFld As String, ByVal dtValue As String, ByVal branchno As Integer, ByVal licNo As String, ByVal IsChalan As Boolean)
            ' Forwards all seven arguments unchanged, plus Nothing. If the blocking function's
            ' parameter list changes, this overload, the one below and its InvokeAsync array must
            ' change with it.
            Me.dmGetLastUploadedRecordAsync(tableName, pkField, DtFld, dtValue, branchno, licNo, IsChalan, Nothing)
        End Sub
        
        Public Overloads Sub dmGetLastUploadedRecordAsync(ByVal tableName As String, ByVal pkField As String, ByVal DtFld As String, ByVal dtValue As String, ByVal branchno As Integer, ByVal licNo As String, ByVal IsChalan As Boolean, ByVal userState As Object)
            If (Me.dmGetLastUploadedRecordOperationCompleted Is Nothing) Then
                Me.dmGetLastUploadedRecordOperationCompleted = AddressOf Me.OndmGetLastUploadedRecordOperationCompleted
            End If
            ' branchno and IsChalan are boxed into the array, so the queued request holds copies
            ' of both values as they are at this moment.
            Me.InvokeAsync("dmGetLastUploadedRecord", New Object() {tableName, pkField, DtFld, dtValue, branchno, licNo, IsChalan}, Me.dmGetLastUploadedRecordOperationCompleted, userState)
        End Sub
        
        Private Sub OndmGetLastUploadedRecordOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmGetLastUploadedRecordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmGetLastUploadedRecordCompleted(Me, New dmGetLastUploadedRecordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with the same userState object. That call then
        ''' completes with Cancelled set. Calls started without a userState share one token, so give
        ''' each call a distinct object if it may need cancelling on its own.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Only forwards to the base. Because it shadows, a base-typed reference reaches the
            ' base method directly, with the same effect.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' True only for a localhost URL on a port of 1024 or above. This decides whether default
        ''' Windows credentials are switched on at construction and switched off on a later Url
        ''' change.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the String.Empty instance return False without parsing. The
            ' constructor's first Url assignment takes this path while MyBase.Url is not yet set.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' New Uri throws UriFormatException for relative or malformed text. A bad configured
            ' URL therefore fails in the constructor, before any call is made.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' sender is the tmpWebSync instance that raised the event, and e is the operation's own args
    ''' type with a typed Result. The other Completed delegates below follow this same shape.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetConnectionStringCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetConnectionStringCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetConnectionStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Results array from InvokeCompletedEventArgs. Result reads element 0 only after
        ''' the base class has confirmed there was no error and no cancellation.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Declared Friend, so only code in this assembly can build one. Outside callers receive
        ''' instances only through dmGetConnectionStringCompleted.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class stores the exception, the cancelled flag and the userState, which
            ' back the Error, Cancelled and UserState properties.
            MyBase.New(exception, cancelled, userState)
            ' The reference is kept as given, not copied, so each read of Result returns the
            ' element the base class placed there.
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Read-only and computed on each access. Nothing is cached, so each read repeats the error
        ''' check.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' RaiseExceptionIfNecessary throws a TargetInvocationException wrapping Error when
                ' an error was recorded, and an InvalidOperationException when Cancelled is True.
                ' Reading Result is therefore itself the check.
                Me.RaiseExceptionIfNecessary
                ' Element 0 is the operation's return value, converted to String just as in the
                ' blocking dmGetConnectionString.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' sender is typed Object, so a handler that needs the client must cast it back to tmpWebSync.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub HelloWorldCompletedEventHandler(ByVal sender As Object, ByVal e As HelloWorldCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HelloWorldCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' When the HelloWorld call failed, reading this throws a TargetInvocationException whose
        ''' InnerException holds the original error, such as a SoapException.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub setChallanToWebCompletedEventHandler(ByVal sender As Object, ByVal e As setChallanToWebCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class setChallanToWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' The server's String reply to the challan upload, or Nothing if the reply element
                ' was nil.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetGatePassRecordCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetGatePassRecordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetGatePassRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The same DataTable instance is handed out on every read, so changes one handler makes
        ''' are seen by later handlers of the same event.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetGatePassDetailRecordCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetGatePassDetailRecordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetGatePassDetailRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Follows the header args' rule: one shared DataTable instance per completion. A handler
        ''' that needs its own copy can call Copy on it.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataTable
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataTable)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmUploadGatePassRecordCompletedEventHandler(ByVal sender As Object, ByVal e As dmUploadGatePassRecordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmUploadGatePassRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmExecuteQueryStringCompletedEventHandler(ByVal sender As Object, ByVal e As dmExecuteQueryStringCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmExecuteQueryStringCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Kept private, so handlers reach the reply only through Result, which enforces the error
        ''' check.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmUploadCsvFileToWebCompletedEventHandler(ByVal sender As Object, ByVal e As dmUploadCsvFileToWebCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmUploadCsvFileToWebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub asGetConnectionSTringAccordingToLicNoCompletedEventHandler(ByVal sender As Object, ByVal e As asGetConnectionSTringAccordingToLicNoCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class asGetConnectionSTringAccordingToLicNoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The String reply is exposed as it is; this class does not parse or check it.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEventHandler(ByVal sender As Object, ByVal e As dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmPrepareDataFromCsvToExecuteOnWEB_G02122015CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmPrepareDataFromCsvToExecuteOnWEBCompletedEventHandler(ByVal sender As Object, ByVal e As dmPrepareDataFromCsvToExecuteOnWEBCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmPrepareDataFromCsvToExecuteOnWEBCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Exposes a String, as the _G02122015 args do. The two types are kept apart so each event
        ''' passes its own args class.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmDownloadCSVFILeToWndCompletedEventHandler(ByVal sender As Object, ByVal e As dmDownloadCSVFILeToWndCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmDownloadCSVFILeToWndCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Returns the same Byte array on every read, not a copy. A handler that writes into it
        ''' changes what later handlers see.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing if the result element was nil, so test before reading Length.
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmCreateCsvFileToDownLoad_WND_29122015CompletedEventHandler(ByVal sender As Object, ByVal e As dmCreateCsvFileToDownLoad_WND_29122015CompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmCreateCsvFileToDownLoad_WND_29122015CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmCreateCsvFileToDownLoad_WNDCompletedEventHandler(ByVal sender As Object, ByVal e As dmCreateCsvFileToDownLoad_WNDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmCreateCsvFileToDownLoad_WNDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' The result of the variant with a date filter. It has the same String type as the
        ''' _29122015 args above, but each is built by its own completion handler.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetLastUploadedRecordCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetLastUploadedRecordCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetLastUploadedRecordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        ''' <summary>
        ''' Built only by OndmGetLastUploadedRecordOperationCompleted in this file, from the base
        ''' completion values.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' Reached only after the check on the line above, when the results array holds the
                ' deserialized String at index 0.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

End Namespace

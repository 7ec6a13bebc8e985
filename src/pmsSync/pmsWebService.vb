Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace pmsSync
    
    ''' <summary>
    ''' Forwards twelve remote SOAP operations to a web service whose address comes from application
    ''' settings. Each operation has a blocking method and a pair of async overloads. The blocking
    ''' method calls Invoke and casts element 0 of the reply array to the declared type. The async
    ''' overloads call InvokeAsync with a completion callback that is cached per instance; when the
    ''' call ends, the private handler wraps the base class's InvokeCompletedEventArgs in a typed
    ''' event-args class and raises the matching public event, whose Result property rethrows any
    ''' error or cancellation. Separately, the class records whether UseDefaultCredentials came from
    ''' the caller, so moving from a local endpoint to a remote one drops only the credentials the
    ''' constructor turned on itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="pmsWebServiceSoap", [Namespace]:="http://tempuri.org/")>  _
    Public Class pmsWebService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion callback for AS_GetProductList async calls; it stays Nothing until the first
        ''' AS_GetProductListAsync call creates it, and the same delegate is reused for every later
        ''' call on this instance. The other OperationCompleted fields below follow the same pattern
        ''' for their own operation.
        ''' </summary>
        Private AS_GetProductListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private asGetConnectionSTringAccordingToLicNoOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmExecuteQueryStringOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmGetProductImagesFromWindowOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmGetimagePathOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmExecuteQueryStringFosStock_ListOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dm_ImportSaleOrderWEBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dm_GetOrderInSqlOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmUploadCsvFileToWebOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmDownloadCSVFILeToWndOperationCompleted As System.Threading.SendOrPostCallback
        
        Private dmUpdateImagePath_WebOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True once the caller has set UseDefaultCredentials, or when the starting URL was not
        ''' local. It is False only while the constructor's own automatic choice for a local
        ''' endpoint is in force, which is the one state in which the Url setter may turn default
        ''' credentials back off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the endpoint from application settings. For a local endpoint it turns on default
        ''' credentials without counting that as the caller's choice.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Assigns through the shadowed Url setter below, so that setter's credential test also
            ' runs for this first value.
            Me.Url = Global.PMS_IE.My.MySettings.Default.PMS_IE_pmsSync_pmsWebService
            ' A localhost endpoint on a port of 1024 or above gets default credentials switched on
            ' automatically.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed UseDefaultCredentials setter, which sets the flag
                ' to True, so the next line must come after it to mark the choice as automatic.
                ' With the two lines swapped the flag would stay True, and the Url setter would
                ' never undo the credentials.
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local starting URL counts as an explicit choice, so later Url changes
                ' never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows the base Url so that moving away from a local endpoint can drop default
        ''' credentials that only the constructor turned on.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' All three tests must hold: the current URL is local, the caller never set
                ' UseDefaultCredentials, and the new URL is not local. Example: built against
                ' localhost on port 8080 and then pointed at a remote host, credentials become
                ' False; pointed at localhost on another high port, they stay on. Because of
                ' AndAlso, the new value is parsed only when the first two tests pass, and a
                ' malformed value then throws before the URL changes.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Only the base property is written, so the flag stays False, and a later move
                    ' back to a local URL does not turn credentials on again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' The new URL is stored whether or not credentials were changed above.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property only to record that the caller made a choice. Setting it, even
        ''' to its present value, stops the Url setter from changing it afterwards.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised once for each AS_GetProductListAsync call when the reply, fault or cancellation
        ''' arrives. The base class posts the completion through the synchronization context
        ''' captured when InvokeAsync was called, so calls started on a Windows Forms UI thread run
        ''' their handlers on that thread.
        ''' </summary>
        Public Event AS_GetProductListCompleted As AS_GetProductListCompletedEventHandler
        
        Public Event asGetConnectionSTringAccordingToLicNoCompleted As asGetConnectionSTringAccordingToLicNoCompletedEventHandler
        
        Public Event dmExecuteQueryStringCompleted As dmExecuteQueryStringCompletedEventHandler
        
        Public Event dmGetProductImagesFromWindowCompleted As dmGetProductImagesFromWindowCompletedEventHandler
        
        Public Event dmGetimagePathCompleted As dmGetimagePathCompletedEventHandler
        
        Public Event dmExecuteQueryStringFosStock_ListCompleted As dmExecuteQueryStringFosStock_ListCompletedEventHandler
        
        Public Event dm_ImportSaleOrderWEBCompleted As dm_ImportSaleOrderWEBCompletedEventHandler
        
        Public Event dm_GetOrderInSqlCompleted As dm_GetOrderInSqlCompletedEventHandler
        
        Public Event dmPrepareDataFromCsvToExecuteOnWEBCompleted As dmPrepareDataFromCsvToExecuteOnWEBCompletedEventHandler
        
        Public Event dmUploadCsvFileToWebCompleted As dmUploadCsvFileToWebCompletedEventHandler
        
        Public Event dmDownloadCSVFILeToWndCompleted As dmDownloadCSVFILeToWndCompletedEventHandler
        
        Public Event dmUpdateImagePath_WebCompleted As dmUpdateImagePath_WebCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call that sends one prefixText string and waits for a string array in the
        ''' reply.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/AS_GetProductList", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function AS_GetProductList(ByVal prefixText As String) As String()
            ' Invoke finds this method by the name string to read its SOAP attribute and parameter
            ' names, so the string must match a method of this class exactly. The object array
            ' must list the arguments in declared parameter order. A server fault is thrown here
            ' as SoapException, and an HTTP failure as WebException.
            Dim results() As Object = Me.Invoke("AS_GetProductList", New Object() {prefixText})
            ' Element 0 of the reply array is the operation's return value, cast to the declared
            ' type.
            Return CType(results(0),String())
        End Function
        
        ''' <summary>
        ''' Overload with no userState. The base class rejects a new call while another with the
        ''' same userState, Nothing included, is still pending, so pass distinct state objects when
        ''' calls must overlap.
        ''' </summary>
        Public Overloads Sub AS_GetProductListAsync(ByVal prefixText As String)
            Me.AS_GetProductListAsync(prefixText, Nothing)
        End Sub
        
        Public Overloads Sub AS_GetProductListAsync(ByVal prefixText As String, ByVal userState As Object)
            ' Built on first use and kept in the field, so repeated async calls share one
            ' delegate.
            If (Me.AS_GetProductListOperationCompleted Is Nothing) Then
                Me.AS_GetProductListOperationCompleted = AddressOf Me.OnAS_GetProductListOperationCompleted
            End If
            ' Returns at once while the request runs in the background. The result arrives only
            ' through AS_GetProductListCompleted, with userState handed back in the event
            ' arguments.
            Me.InvokeAsync("AS_GetProductList", New Object() {prefixText}, Me.AS_GetProductListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Runs when the background call ends, whether it succeeded, failed or was cancelled; arg
        ''' is the base class's InvokeCompletedEventArgs.
        ''' </summary>
        Private Sub OnAS_GetProductListOperationCompleted(ByVal arg As Object)
            ' AS_GetProductListCompletedEvent is the hidden backing field VB creates for the
            ' event. With no subscribers, the reply, including any error, is dropped without
            ' notice.
            If (Not (Me.AS_GetProductListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The raw reply array, error, cancelled flag and userState are repackaged so
                ' handlers get a typed Result instead of an Object array.
                RaiseEvent AS_GetProductListCompleted(Me, New AS_GetProductListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one LicNo string and returns the single string the service replies with.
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
        
        ''' <summary>
        ''' Same completion path as the handler above, feeding
        ''' asGetConnectionSTringAccordingToLicNoCompleted.
        ''' </summary>
        Private Sub OnasGetConnectionSTringAccordingToLicNoOperationCompleted(ByVal arg As Object)
            If (Not (Me.asGetConnectionSTringAccordingToLicNoCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent asGetConnectionSTringAccordingToLicNoCompleted(Me, New asGetConnectionSTringAccordingToLicNoCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends three strings in the order LicNo, queryString, forWhome, and returns the service's
        ''' string reply unchanged.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmExecuteQueryString", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmExecuteQueryString(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String) As String
            ' If this method's parameters were reordered without reordering this array, each value
            ' would be sent under another parameter's element name.
            Dim results() As Object = Me.Invoke("dmExecuteQueryString", New Object() {LicNo, queryString, forWhome})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmExecuteQueryStringAsync(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String)
            Me.dmExecuteQueryStringAsync(LicNo, queryString, forWhome, Nothing)
        End Sub
        
        ''' <summary>
        ''' Same async pattern as AS_GetProductListAsync, with the three arguments packed in the
        ''' same order as in the blocking call.
        ''' </summary>
        Public Overloads Sub dmExecuteQueryStringAsync(ByVal LicNo As String, ByVal queryString As String, ByVal forWhome As String, ByVal userState As Object)
            If (Me.dmExecuteQueryStringOperationCompleted Is Nothing) Then
                Me.dmExecuteQueryStringOperationCompleted = AddressOf Me.OndmExecuteQueryStringOperationCompleted
            End If
            Me.InvokeAsync("dmExecuteQueryString", New Object() {LicNo, queryString, forWhome}, Me.dmExecuteQueryStringOperationCompleted, userState)
        End Sub
        
        Private Sub OndmExecuteQueryStringOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmExecuteQueryStringCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmExecuteQueryStringCompleted(Me, New dmExecuteQueryStringCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The base64Binary data type sends imgData as base64 text inside its XML element, so the
        ''' payload grows to about four thirds of the byte count; a 3,000 byte image travels as
        ''' 4,000 characters.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetProductImagesFromWindow", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetProductImagesFromWindow(<System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal imgData() As Byte, ByVal imgName As String, ByVal licno As String) As Boolean
            Dim results() As Object = Me.Invoke("dmGetProductImagesFromWindow", New Object() {imgData, imgName, licno})
            ' The reply is a Boolean, and the cast unboxes the deserialized value.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub dmGetProductImagesFromWindowAsync(ByVal imgData() As Byte, ByVal imgName As String, ByVal licno As String)
            Me.dmGetProductImagesFromWindowAsync(imgData, imgName, licno, Nothing)
        End Sub
        
        Public Overloads Sub dmGetProductImagesFromWindowAsync(ByVal imgData() As Byte, ByVal imgName As String, ByVal licno As String, ByVal userState As Object)
            If (Me.dmGetProductImagesFromWindowOperationCompleted Is Nothing) Then
                Me.dmGetProductImagesFromWindowOperationCompleted = AddressOf Me.OndmGetProductImagesFromWindowOperationCompleted
            End If
            Me.InvokeAsync("dmGetProductImagesFromWindow", New Object() {imgData, imgName, licno}, Me.dmGetProductImagesFromWindowOperationCompleted, userState)
        End Sub
        
        Private Sub OndmGetProductImagesFromWindowOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmGetProductImagesFromWindowCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmGetProductImagesFromWindowCompleted(Me, New dmGetProductImagesFromWindowCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends licno alone and returns the reply string.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmGetimagePath", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmGetimagePath(ByVal licno As String) As String
            Dim results() As Object = Me.Invoke("dmGetimagePath", New Object() {licno})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmGetimagePathAsync(ByVal licno As String)
            Me.dmGetimagePathAsync(licno, Nothing)
        End Sub
        
        Public Overloads Sub dmGetimagePathAsync(ByVal licno As String, ByVal userState As Object)
            If (Me.dmGetimagePathOperationCompleted Is Nothing) Then
                Me.dmGetimagePathOperationCompleted = AddressOf Me.OndmGetimagePathOperationCompleted
            End If
            Me.InvokeAsync("dmGetimagePath", New Object() {licno}, Me.dmGetimagePathOperationCompleted, userState)
        End Sub
        
        Private Sub OndmGetimagePathOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmGetimagePathCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmGetimagePathCompleted(Me, New dmGetimagePathCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' lst is serialized as a wrapped list of string elements; LicNo and forWhome are sent
        ''' first and last, the same positions they take in dmExecuteQueryString.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmExecuteQueryStringFosStock_List", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmExecuteQueryStringFosStock_List(ByVal LicNo As String, ByVal lst() As String, ByVal forWhome As String) As String
            Dim results() As Object = Me.Invoke("dmExecuteQueryStringFosStock_List", New Object() {LicNo, lst, forWhome})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmExecuteQueryStringFosStock_ListAsync(ByVal LicNo As String, ByVal lst() As String, ByVal forWhome As String)
            Me.dmExecuteQueryStringFosStock_ListAsync(LicNo, lst, forWhome, Nothing)
        End Sub
        
        Public Overloads Sub dmExecuteQueryStringFosStock_ListAsync(ByVal LicNo As String, ByVal lst() As String, ByVal forWhome As String, ByVal userState As Object)
            If (Me.dmExecuteQueryStringFosStock_ListOperationCompleted Is Nothing) Then
                Me.dmExecuteQueryStringFosStock_ListOperationCompleted = AddressOf Me.OndmExecuteQueryStringFosStock_ListOperationCompleted
            End If
            Me.InvokeAsync("dmExecuteQueryStringFosStock_List", New Object() {LicNo, lst, forWhome}, Me.dmExecuteQueryStringFosStock_ListOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Completion for the list variant follows the same rule: without a subscriber the result
        ''' is discarded.
        ''' </summary>
        Private Sub OndmExecuteQueryStringFosStock_ListOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmExecuteQueryStringFosStock_ListCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmExecuteQueryStringFosStock_ListCompleted(Me, New dmExecuteQueryStringFosStock_ListCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' One of the two operations whose reply is a string array, the other being
        ''' AS_GetProductList; it takes licNo alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dm_ImportSaleOrderWEB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dm_ImportSaleOrderWEB(ByVal licNo As String) As String()
            Dim results() As Object = Me.Invoke("dm_ImportSaleOrderWEB", New Object() {licNo})
            Return CType(results(0),String())
        End Function
        
        Public Overloads Sub dm_ImportSaleOrderWEBAsync(ByVal licNo As String)
            Me.dm_ImportSaleOrderWEBAsync(licNo, Nothing)
        End Sub
        
        Public Overloads Sub dm_ImportSaleOrderWEBAsync(ByVal licNo As String, ByVal userState As Object)
            If (Me.dm_ImportSaleOrderWEBOperationCompleted Is Nothing) Then
                Me.dm_ImportSaleOrderWEBOperationCompleted = AddressOf Me.Ondm_ImportSaleOrderWEBOperationCompleted
            End If
            Me.InvokeAsync("dm_ImportSaleOrderWEB", New Object() {licNo}, Me.dm_ImportSaleOrderWEBOperationCompleted, userState)
        End Sub
        
        Private Sub Ondm_ImportSaleOrderWEBOperationCompleted(ByVal arg As Object)
            If (Not (Me.dm_ImportSaleOrderWEBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dm_ImportSaleOrderWEBCompleted(Me, New dm_ImportSaleOrderWEBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Unlike the query operations, the list comes first and licNo second, and callers must
        ''' keep this order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dm_GetOrderInSql", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dm_GetOrderInSql(ByVal lst() As String, ByVal licNo As String) As String
            Dim results() As Object = Me.Invoke("dm_GetOrderInSql", New Object() {lst, licNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dm_GetOrderInSqlAsync(ByVal lst() As String, ByVal licNo As String)
            Me.dm_GetOrderInSqlAsync(lst, licNo, Nothing)
        End Sub
        
        Public Overloads Sub dm_GetOrderInSqlAsync(ByVal lst() As String, ByVal licNo As String, ByVal userState As Object)
            If (Me.dm_GetOrderInSqlOperationCompleted Is Nothing) Then
                Me.dm_GetOrderInSqlOperationCompleted = AddressOf Me.Ondm_GetOrderInSqlOperationCompleted
            End If
            Me.InvokeAsync("dm_GetOrderInSql", New Object() {lst, licNo}, Me.dm_GetOrderInSqlOperationCompleted, userState)
        End Sub
        
        Private Sub Ondm_GetOrderInSqlOperationCompleted(ByVal arg As Object)
            If (Not (Me.dm_GetOrderInSqlCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dm_GetOrderInSqlCompleted(Me, New dm_GetOrderInSqlCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends four strings in the order _pkcol, _tableMain, _tableDe, LicNo. The leading
        ''' underscores are part of the parameter names, and so of the XML element names the service
        ''' receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmPrepareDataFromCsvToExecuteOnWEB", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmPrepareDataFromCsvToExecuteOnWEB(ByVal _pkcol As String, ByVal _tableMain As String, ByVal _tableDe As String, ByVal LicNo As String) As String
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
            Me.InvokeAsync("dmPrepareDataFromCsvToExecuteOnWEB", New Object() {_pkcol, _tableMain, _tableDe, LicNo}, Me.dmPrepareDataFromCsvToExecuteOnWEBOperationCompleted, userState)
        End Sub
        
        Private Sub OndmPrepareDataFromCsvToExecuteOnWEBOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmPrepareDataFromCsvToExecuteOnWEBCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmPrepareDataFromCsvToExecuteOnWEBCompleted(Me, New dmPrepareDataFromCsvToExecuteOnWEBCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five arguments: three strings, the file bytes as base64 text, then licNo. pkField sits
        ''' third here, while dmPrepareDataFromCsvToExecuteOnWEB puts its key column first.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmUploadCsvFileToWeb", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmUploadCsvFileToWeb(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> ByVal fileByte() As Byte, ByVal licNo As String) As String
            Dim results() As Object = Me.Invoke("dmUploadCsvFileToWeb", New Object() {_TableM, _TableDe, pkField, fileByte, licNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmUploadCsvFileToWebAsync(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, ByVal fileByte() As Byte, ByVal licNo As String)
            Me.dmUploadCsvFileToWebAsync(_TableM, _TableDe, pkField, fileByte, licNo, Nothing)
        End Sub
        
        Public Overloads Sub dmUploadCsvFileToWebAsync(ByVal _TableM As String, ByVal _TableDe As String, ByVal pkField As String, ByVal fileByte() As Byte, ByVal licNo As String, ByVal userState As Object)
            If (Me.dmUploadCsvFileToWebOperationCompleted Is Nothing) Then
                Me.dmUploadCsvFileToWebOperationCompleted = AddressOf Me.OndmUploadCsvFileToWebOperationCompleted
            End If
            Me.InvokeAsync("dmUploadCsvFileToWeb", New Object() {_TableM, _TableDe, pkField, fileByte, licNo}, Me.dmUploadCsvFileToWebOperationCompleted, userState)
        End Sub
        
        Private Sub OndmUploadCsvFileToWebOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmUploadCsvFileToWebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmUploadCsvFileToWebCompleted(Me, New dmUploadCsvFileToWebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The only operation whose reply is raw bytes: the base64 text in the response element is
        ''' decoded back into a Byte array. It takes no LicNo argument, only three strings.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmDownloadCSVFILeToWnd", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmDownloadCSVFILeToWnd(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String) As <System.Xml.Serialization.XmlElementAttribute(DataType:="base64Binary")> Byte()
            Dim results() As Object = Me.Invoke("dmDownloadCSVFILeToWnd", New Object() {tableM, tableD, PkFl})
            Return CType(results(0),Byte())
        End Function
        
        Public Overloads Sub dmDownloadCSVFILeToWndAsync(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String)
            Me.dmDownloadCSVFILeToWndAsync(tableM, tableD, PkFl, Nothing)
        End Sub
        
        Public Overloads Sub dmDownloadCSVFILeToWndAsync(ByVal tableM As String, ByVal tableD As String, ByVal PkFl As String, ByVal userState As Object)
            If (Me.dmDownloadCSVFILeToWndOperationCompleted Is Nothing) Then
                Me.dmDownloadCSVFILeToWndOperationCompleted = AddressOf Me.OndmDownloadCSVFILeToWndOperationCompleted
            End If
            Me.InvokeAsync("dmDownloadCSVFILeToWnd", New Object() {tableM, tableD, PkFl}, Me.dmDownloadCSVFILeToWndOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Element 0 of Results already holds the decoded byte array, which handlers read through
        ''' Result.
        ''' </summary>
        Private Sub OndmDownloadCSVFILeToWndOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmDownloadCSVFILeToWndCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmDownloadCSVFILeToWndCompleted(Me, New dmDownloadCSVFILeToWndCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same argument order as dm_GetOrderInSql: the list first, then licNo.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/dmUpdateImagePath_Web", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function dmUpdateImagePath_Web(ByVal lst() As String, ByVal licNo As String) As String
            Dim results() As Object = Me.Invoke("dmUpdateImagePath_Web", New Object() {lst, licNo})
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub dmUpdateImagePath_WebAsync(ByVal lst() As String, ByVal licNo As String)
            Me.dmUpdateImagePath_WebAsync(lst, licNo, Nothing)
        End Sub
        
        Public Overloads Sub dmUpdateImagePath_WebAsync(ByVal lst() As String, ByVal licNo As String, ByVal userState As Object)
            If (Me.dmUpdateImagePath_WebOperationCompleted Is Nothing) Then
                Me.dmUpdateImagePath_WebOperationCompleted = AddressOf Me.OndmUpdateImagePath_WebOperationCompleted
            End If
            Me.InvokeAsync("dmUpdateImagePath_Web", New Object() {lst, licNo}, Me.dmUpdateImagePath_WebOperationCompleted, userState)
        End Sub
        
        Private Sub OndmUpdateImagePath_WebOperationCompleted(ByVal arg As Object)
            If (Not (Me.dmUpdateImagePath_WebCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent dmUpdateImagePath_WebCompleted(Me, New dmUpdateImagePath_WebCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call that was started with this same userState object. The matching
        ''' Completed event then fires with Cancelled set, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an endpoint counts as local for the credential rules above. Only the
        ''' host name and port are examined, never the scheme or path.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A Nothing URL is treated as not local and never reaches the Uri constructor.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' Relative or malformed text throws UriFormatException here rather than returning
            ' False.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Handler signature for AS_GetProductListCompleted; sender is the pmsWebService instance that
    ''' ran the call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub AS_GetProductListCompletedEventHandler(ByVal sender As Object, ByVal e As AS_GetProductListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class AS_GetProductListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' The raw reply array from InvokeCompletedEventArgs.Results; element 0 holds the return
        ''' value when the call succeeded.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only code in this assembly can build these; the proxy's completion handler is
        ''' the caller shown. The base class stores the error, cancellation flag and userState.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Typed return value of the finished call.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                ' Throws TargetInvocationException wrapping Error if the call failed, or
                ' InvalidOperationException if it was cancelled, so handlers should check e.Error
                ' and e.Cancelled before reading Result.
                Me.RaiseExceptionIfNecessary
                ' Reached only on success, when results holds the server's reply.
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Completion delegate and arguments for asGetConnectionSTringAccordingToLicNoAsync, laid out
    ''' like those for AS_GetProductList.
    ''' </summary>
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
        ''' String reply, with the same error and cancellation checks as the string-array Result
        ''' above.
        ''' </summary>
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
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String reply of dmExecuteQueryString; it throws instead of returning when the call
        ''' failed.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetProductImagesFromWindowCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetProductImagesFromWindowCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetProductImagesFromWindowCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Boolean reply; reading it after an error or cancellation throws before the cast is
        ''' reached.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmGetimagePathCompletedEventHandler(ByVal sender As Object, ByVal e As dmGetimagePathCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmGetimagePathCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String reply of dmGetimagePath, guarded by the same checks.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmExecuteQueryStringFosStock_ListCompletedEventHandler(ByVal sender As Object, ByVal e As dmExecuteQueryStringFosStock_ListCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmExecuteQueryStringFosStock_ListCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String reply of the list variant of the query operation.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dm_ImportSaleOrderWEBCompletedEventHandler(ByVal sender As Object, ByVal e As dm_ImportSaleOrderWEBCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dm_ImportSaleOrderWEBCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String array reply, matching the return type of the blocking dm_ImportSaleOrderWEB.
        ''' </summary>
        Public ReadOnly Property Result() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dm_GetOrderInSqlCompletedEventHandler(ByVal sender As Object, ByVal e As dm_GetOrderInSqlCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dm_GetOrderInSqlCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String reply of dm_GetOrderInSql.
        ''' </summary>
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
        ''' String reply of dmPrepareDataFromCsvToExecuteOnWEB.
        ''' </summary>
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
        
        ''' <summary>
        ''' String reply of dmUploadCsvFileToWeb.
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
        ''' Byte array reply, already decoded from base64 during deserialization.
        ''' </summary>
        Public ReadOnly Property Result() As Byte()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Byte())
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")>  _
    Public Delegate Sub dmUpdateImagePath_WebCompletedEventHandler(ByVal sender As Object, ByVal e As dmUpdateImagePath_WebCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class dmUpdateImagePath_WebCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' String reply of dmUpdateImagePath_Web; like every Result here, it rethrows the stored
        ''' error or cancellation first.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

End Namespace

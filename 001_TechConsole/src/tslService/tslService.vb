' Client proxy for a SOAP 1.1 web service. It is a single class derived from
' SoapHttpClientProtocol that turns each request object into a document/literal message, posts it
' to a fixed HTTPS endpoint, and turns the reply body back into a typed response. Every operation
' comes as a trio: a blocking call, a Begin method that starts the same exchange in the
' background, and an End method that collects its result. Each trio passes the operation name and
' a one-element argument array to the base Invoke, BeginInvoke or EndInvoke. The request and
' response types are mapped by XML serialization, so their element names and namespace must match
' the service schema.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization


Namespace tslService
    
    ''' <summary>
    ''' The binding name and namespace tie this class to one binding of the service description, and
    ''' every method below sends its messages through that binding. The two XmlInclude attributes
    ''' register XmlResponse and XmlRequest with the serializer up front, so objects of those types
    ''' can be recognised where another type is declared. DebuggerStepThrough makes the debugger
    ''' step over these members. DesignerCategory "code" makes Visual Studio open the file as code
    ''' rather than as a designer surface.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="tslSoap11", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(XmlResponse)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(XmlRequest))>  _
    Public Class tslService
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' The base constructor sets the transport defaults (timeout, credentials, proxy and the
        ''' like), and then a fixed endpoint is assigned. Every call reads these settings from the
        ''' instance at call time, so a caller may change Url, Timeout or credentials after
        ''' construction and before any operation.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' Every Invoke and BeginInvoke in this class posts to this address. Reassigning Url on
            ' an instance redirects all later calls made through that instance, including ones
            ' already written as Begin/End pairs that have not started yet.
            Me.Url = "https://upsapps.ups.com/tsl/ws/tsl"
        End Sub
        
        ''' <summary>
        ''' Document style with literal use and Bare parameters means the request object itself
        ''' becomes the single child of the SOAP body, not wrapped in an element named after the
        ''' operation. The empty first argument sends an empty SOAPAction header, so only the body
        ''' element tells the server which operation is wanted.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetOpenUlds(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetOpenUldsRequest As GetOpenUldsRequest) As <System.Xml.Serialization.XmlElementAttribute("GetOpenUldsResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetOpenUldsResponse
            ' The string must match this method's own name exactly, because Invoke uses it to find
            ' the method by reflection and read its SOAP and XML attributes; renaming the method
            ' without the string fails at run time. The request goes in a one-element array
            ' because Bare style carries exactly one body part.
            Dim results() As Object = Me.Invoke("GetOpenUlds", New Object() {GetOpenUldsRequest})
            ' Invoke returns the deserialized body parts in order, and with one response element
            ' index 0 holds it. A SOAP fault from the server surfaces as a SoapException thrown by
            ' Invoke before this line is reached, and an HTTP or connection failure surfaces as a
            ' WebException.
            Return CType(results(0),GetOpenUldsResponse)
        End Function
        
        ''' <summary>
        ''' Starts the same GetOpenUlds exchange without blocking and returns at once. The callback,
        ''' when not Nothing, runs after the exchange finishes. asyncState is never read by the
        ''' proxy and comes back unchanged through IAsyncResult.AsyncState, so a caller running
        ''' several requests can tell them apart.
        ''' </summary>
        Public Function BeginGetOpenUlds(ByVal GetOpenUldsRequest As GetOpenUldsRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetOpenUlds", New Object() {GetOpenUldsRequest}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Must receive the IAsyncResult returned by BeginGetOpenUlds on this same instance.
        ''' EndInvoke blocks if the reply has not arrived yet, and it rethrows here any fault or
        ''' transport error raised during the background exchange, so skipping the End call also
        ''' loses those errors.
        ''' </summary>
        Public Function EndGetOpenUlds(ByVal asyncResult As System.IAsyncResult) As GetOpenUldsResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetOpenUldsResponse)
        End Function
        
        ''' <summary>
        ''' The return attribute names the element expected in the reply body. The serializer
        ''' matches on that name plus the schema namespace, so a reply whose element differs does
        ''' not map to GetCountsForUldResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetCountsForUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetCountsForUldRequest As GetCountsForUldRequest) As <System.Xml.Serialization.XmlElementAttribute("GetCountsForUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetCountsForUldResponse
            ' The calling thread is blocked until the reply arrives or until the Timeout inherited
            ' from the base class runs out, in which case a WebException is thrown instead of a
            ' result.
            Dim results() As Object = Me.Invoke("GetCountsForUld", New Object() {GetCountsForUldRequest})
            Return CType(results(0),GetCountsForUldResponse)
        End Function
        
        Public Function BeginGetCountsForUld(ByVal GetCountsForUldRequest As GetCountsForUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetCountsForUld", New Object() {GetCountsForUldRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetCountsForUld(ByVal asyncResult As System.IAsyncResult) As GetCountsForUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' The cast trusts the completed call to be this operation. If the IAsyncResult came
            ' from another operation's Begin method, its reply is of another type and CType throws
            ' InvalidCastException.
            Return CType(results(0),GetCountsForUldResponse)
        End Function
        
        ''' <summary>
        ''' The parameter attribute gives no element name, only the namespace. Under Bare style the
        ''' element name therefore comes from the parameter's own name, GetPkgStatusRequest, and
        ''' renaming the parameter changes the body element the server receives. GetPkgStatus and
        ''' GetPkgStatus2 are separate operations with separate request and response types.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetPkgStatus(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetPkgStatusRequest As GetPkgStatusRequest) As <System.Xml.Serialization.XmlElementAttribute("GetPkgStatusResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetPkgStatusResponse
            ' The same argument shape as every other call: one request in a one-element array,
            ' named by the exact method name so Invoke can find this method's attributes.
            Dim results() As Object = Me.Invoke("GetPkgStatus", New Object() {GetPkgStatusRequest})
            Return CType(results(0),GetPkgStatusResponse)
        End Function
        
        Public Function BeginGetPkgStatus(ByVal GetPkgStatusRequest As GetPkgStatusRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPkgStatus", New Object() {GetPkgStatusRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetPkgStatus(ByVal asyncResult As System.IAsyncResult) As GetPkgStatusResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetPkgStatusResponse)
        End Function
        
        ''' <summary>
        ''' OneWay marks this operation as having no reply message. Invoke posts the request and
        ''' returns without reading a response body, so neither a result nor a server-side SOAP
        ''' fault comes back to the caller.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", OneWay:=true, Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Sub GetOpenLoadPlans(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetOpenLoadPlansRequest As GetOpenLoadPlansRequest)
            ' Nothing is read from Invoke's return, because a one-way call yields no response
            ' parts. Only errors raised while sending the request reach the caller.
            Me.Invoke("GetOpenLoadPlans", New Object() {GetOpenLoadPlansRequest})
        End Sub
        
        ''' <summary>
        ''' Sends the one-way request in the background. Completion means the HTTP exchange ended,
        ''' not that the server acted on the request.
        ''' </summary>
        Public Function BeginGetOpenLoadPlans(ByVal GetOpenLoadPlansRequest As GetOpenLoadPlansRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetOpenLoadPlans", New Object() {GetOpenLoadPlansRequest}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Only finishes the background call and rethrows any transport error. There is no response
        ''' to cast or return, unlike the End methods of the other operations.
        ''' </summary>
        Public Sub EndGetOpenLoadPlans(ByVal asyncResult As System.IAsyncResult)
            Me.EndInvoke(asyncResult)
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CloseUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal CloseUldRequest As CloseUldRequest) As <System.Xml.Serialization.XmlElementAttribute("CloseUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> CloseUldResponse
            ' Each call opens its own HTTP exchange and nothing is cached between calls, so
            ' calling the same operation twice sends two separate requests.
            Dim results() As Object = Me.Invoke("CloseUld", New Object() {CloseUldRequest})
            Return CType(results(0),CloseUldResponse)
        End Function
        
        ''' <summary>
        ''' The returned IAsyncResult is the only handle to this call. Its AsyncWaitHandle can be
        ''' waited on instead of supplying a callback, but EndCloseUld must still be called to get
        ''' the CloseUldResponse or the error.
        ''' </summary>
        Public Function BeginCloseUld(ByVal CloseUldRequest As CloseUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CloseUld", New Object() {CloseUldRequest}, callback, asyncState)
        End Function
        
        Public Function EndCloseUld(ByVal asyncResult As System.IAsyncResult) As CloseUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CloseUldResponse)
        End Function
        
        ''' <summary>
        ''' The same document/literal, bare, empty-action mapping as the operations above. What
        ''' tells the operations apart on the wire is the request element name and type alone.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetInbdStatus(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetInbdStatusRequest As GetInbdStatusRequest) As <System.Xml.Serialization.XmlElementAttribute("GetInbdStatusResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetInbdStatusResponse
            Dim results() As Object = Me.Invoke("GetInbdStatus", New Object() {GetInbdStatusRequest})
            ' If the body element does not deserialize to GetInbdStatusResponse, the failure shows
            ' up either as an exception from Invoke or as an InvalidCastException from this cast.
            Return CType(results(0),GetInbdStatusResponse)
        End Function
        
        Public Function BeginGetInbdStatus(ByVal GetInbdStatusRequest As GetInbdStatusRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetInbdStatus", New Object() {GetInbdStatusRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetInbdStatus(ByVal asyncResult As System.IAsyncResult) As GetInbdStatusResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetInbdStatusResponse)
        End Function
        
        ''' <summary>
        ''' The request and response types here are specific to ClearScan. Sending another
        ''' operation's request object through this method does not compile, because the parameter
        ''' is typed.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function ClearScan(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal ClearScanRequest As ClearScanRequest) As <System.Xml.Serialization.XmlElementAttribute("ClearScanResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ClearScanResponse
            ' Any exception from Invoke propagates unchanged. This method adds no retry, logging
            ' or fallback, so a caller that needs them must wrap the call.
            Dim results() As Object = Me.Invoke("ClearScan", New Object() {ClearScanRequest})
            Return CType(results(0),ClearScanResponse)
        End Function
        
        Public Function BeginClearScan(ByVal ClearScanRequest As ClearScanRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("ClearScan", New Object() {ClearScanRequest}, callback, asyncState)
        End Function
        
        Public Function EndClearScan(ByVal asyncResult As System.IAsyncResult) As ClearScanResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ClearScanResponse)
        End Function
        
        ''' <summary>
        ''' AddToUld2 and AddToUld further down are independent operations with their own message
        ''' types. Choosing between them decides which request element the server receives and which
        ''' response type comes back.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function AddToUld2(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal AddToUld2Request As AddToUld2Request) As <System.Xml.Serialization.XmlElementAttribute("AddToUld2Response", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> AddToUld2Response
            Dim results() As Object = Me.Invoke("AddToUld2", New Object() {AddToUld2Request})
            Return CType(results(0),AddToUld2Response)
        End Function
        
        Public Function BeginAddToUld2(ByVal AddToUld2Request As AddToUld2Request, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' BeginInvoke records this method's name with the call, so the matching EndAddToUld2
            ' reads the reply with this operation's mapping.
            Return Me.BeginInvoke("AddToUld2", New Object() {AddToUld2Request}, callback, asyncState)
        End Function
        
        Public Function EndAddToUld2(ByVal asyncResult As System.IAsyncResult) As AddToUld2Response
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AddToUld2Response)
        End Function
        
        ''' <summary>
        ''' The same blocking pattern as the other operations. The response element name given on
        ''' the return value must stay in step with the GetClosableMvmtsResponse type, or the reply
        ''' will not map.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetClosableMvmts(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetClosableMvmtsRequest As GetClosableMvmtsRequest) As <System.Xml.Serialization.XmlElementAttribute("GetClosableMvmtsResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetClosableMvmtsResponse
            Dim results() As Object = Me.Invoke("GetClosableMvmts", New Object() {GetClosableMvmtsRequest})
            Return CType(results(0),GetClosableMvmtsResponse)
        End Function
        
        Public Function BeginGetClosableMvmts(ByVal GetClosableMvmtsRequest As GetClosableMvmtsRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetClosableMvmts", New Object() {GetClosableMvmtsRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetClosableMvmts(ByVal asyncResult As System.IAsyncResult) As GetClosableMvmtsResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetClosableMvmtsResponse)
        End Function
        
        ''' <summary>
        ''' RemFromUld and RemFromUld2 further down are separate operations, each with its own
        ''' request and response classes. They share nothing but the endpoint and transport settings
        ''' of this instance.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function RemFromUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal RemFromUldRequest As RemFromUldRequest) As <System.Xml.Serialization.XmlElementAttribute("RemFromUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> RemFromUldResponse
            Dim results() As Object = Me.Invoke("RemFromUld", New Object() {RemFromUldRequest})
            Return CType(results(0),RemFromUldResponse)
        End Function
        
        Public Function BeginRemFromUld(ByVal RemFromUldRequest As RemFromUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemFromUld", New Object() {RemFromUldRequest}, callback, asyncState)
        End Function
        
        Public Function EndRemFromUld(ByVal asyncResult As System.IAsyncResult) As RemFromUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RemFromUldResponse)
        End Function
        
        ''' <summary>
        ''' GetFlexStatus follows the same request and response pattern. The request is serialized
        ''' as the whole body element in the schema namespace.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetFlexStatus(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetFlexStatusRequest As GetFlexStatusRequest) As <System.Xml.Serialization.XmlElementAttribute("GetFlexStatusResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetFlexStatusResponse
            Dim results() As Object = Me.Invoke("GetFlexStatus", New Object() {GetFlexStatusRequest})
            Return CType(results(0),GetFlexStatusResponse)
        End Function
        
        Public Function BeginGetFlexStatus(ByVal GetFlexStatusRequest As GetFlexStatusRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetFlexStatus", New Object() {GetFlexStatusRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetFlexStatus(ByVal asyncResult As System.IAsyncResult) As GetFlexStatusResponse
            ' EndInvoke returns the same parts array that Invoke would have returned for a
            ' blocking call, so index 0 is again the single response element.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetFlexStatusResponse)
        End Function
        
        ''' <summary>
        ''' The request object is required even where it may carry little data, because Bare style
        ''' needs its element to name the operation in the body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetSortTypes(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetSortTypesRequest As GetSortTypesRequest) As <System.Xml.Serialization.XmlElementAttribute("GetSortTypesResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetSortTypesResponse
            Dim results() As Object = Me.Invoke("GetSortTypes", New Object() {GetSortTypesRequest})
            Return CType(results(0),GetSortTypesResponse)
        End Function
        
        ''' <summary>
        ''' BeginInvoke returns before the request is sent over the network, so the calling thread
        ''' is free while the exchange runs.
        ''' </summary>
        Public Function BeginGetSortTypes(ByVal GetSortTypesRequest As GetSortTypesRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetSortTypes", New Object() {GetSortTypesRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetSortTypes(ByVal asyncResult As System.IAsyncResult) As GetSortTypesResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetSortTypesResponse)
        End Function
        
        ''' <summary>
        ''' XcpScan, WhseScan, Scan and ClearScan each post a different body element and expect a
        ''' different response type. They are not interchangeable even if their request classes hold
        ''' similar fields.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function XcpScan(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal XcpScanRequest As XcpScanRequest) As <System.Xml.Serialization.XmlElementAttribute("XcpScanResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> XcpScanResponse
            Dim results() As Object = Me.Invoke("XcpScan", New Object() {XcpScanRequest})
            Return CType(results(0),XcpScanResponse)
        End Function
        
        Public Function BeginXcpScan(ByVal XcpScanRequest As XcpScanRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("XcpScan", New Object() {XcpScanRequest}, callback, asyncState)
        End Function
        
        Public Function EndXcpScan(ByVal asyncResult As System.IAsyncResult) As XcpScanResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),XcpScanResponse)
        End Function
        
        ''' <summary>
        ''' Blocking call. The calling thread waits for the full round trip, so UI code that calls
        ''' it directly stays frozen until the reply or the timeout.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function WhseScan(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal WhseScanRequest As WhseScanRequest) As <System.Xml.Serialization.XmlElementAttribute("WhseScanResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> WhseScanResponse
            Dim results() As Object = Me.Invoke("WhseScan", New Object() {WhseScanRequest})
            Return CType(results(0),WhseScanResponse)
        End Function
        
        Public Function BeginWhseScan(ByVal WhseScanRequest As WhseScanRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("WhseScan", New Object() {WhseScanRequest}, callback, asyncState)
        End Function
        
        Public Function EndWhseScan(ByVal asyncResult As System.IAsyncResult) As WhseScanResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),WhseScanResponse)
        End Function
        
        ''' <summary>
        ''' CloseMovement uses the same document/literal mapping. Its response is returned as
        ''' deserialized, with no check of its contents here.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function CloseMovement(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal CloseMovementRequest As CloseMovementRequest) As <System.Xml.Serialization.XmlElementAttribute("CloseMovementResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> CloseMovementResponse
            Dim results() As Object = Me.Invoke("CloseMovement", New Object() {CloseMovementRequest})
            Return CType(results(0),CloseMovementResponse)
        End Function
        
        Public Function BeginCloseMovement(ByVal CloseMovementRequest As CloseMovementRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("CloseMovement", New Object() {CloseMovementRequest}, callback, asyncState)
        End Function
        
        Public Function EndCloseMovement(ByVal asyncResult As System.IAsyncResult) As CloseMovementResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),CloseMovementResponse)
        End Function
        
        ''' <summary>
        ''' Scan has the shortest operation name, but it goes through the same Invoke path and
        ''' name-matching rule as the others. The string and the method name must still be
        ''' identical.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Scan(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal ScanRequest As ScanRequest) As <System.Xml.Serialization.XmlElementAttribute("ScanResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ScanResponse
            Dim results() As Object = Me.Invoke("Scan", New Object() {ScanRequest})
            Return CType(results(0),ScanResponse)
        End Function
        
        Public Function BeginScan(ByVal ScanRequest As ScanRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Scan", New Object() {ScanRequest}, callback, asyncState)
        End Function
        
        Public Function EndScan(ByVal asyncResult As System.IAsyncResult) As ScanResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),ScanResponse)
        End Function
        
        ''' <summary>
        ''' Unlike GetOpenLoadPlans, which is one-way and returns nothing, this operation waits for
        ''' and returns a GetLoadPlansResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetLoadPlans(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetLoadPlansRequest As GetLoadPlansRequest) As <System.Xml.Serialization.XmlElementAttribute("GetLoadPlansResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetLoadPlansResponse
            Dim results() As Object = Me.Invoke("GetLoadPlans", New Object() {GetLoadPlansRequest})
            Return CType(results(0),GetLoadPlansResponse)
        End Function
        
        Public Function BeginGetLoadPlans(ByVal GetLoadPlansRequest As GetLoadPlansRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetLoadPlans", New Object() {GetLoadPlansRequest}, callback, asyncState)
        End Function
        
        Public Function EndGetLoadPlans(ByVal asyncResult As System.IAsyncResult) As GetLoadPlansResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetLoadPlansResponse)
        End Function
        
        ''' <summary>
        ''' GetPkgStatus2 has its own request and response classes, distinct from GetPkgStatus
        ''' above. Code that moves from one to the other must build the other request type and read
        ''' the other response type.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function GetPkgStatus2(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal GetPkgStatus2Request As GetPkgStatus2Request) As <System.Xml.Serialization.XmlElementAttribute("GetPkgStatus2Response", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> GetPkgStatus2Response
            Dim results() As Object = Me.Invoke("GetPkgStatus2", New Object() {GetPkgStatus2Request})
            Return CType(results(0),GetPkgStatus2Response)
        End Function
        
        Public Function BeginGetPkgStatus2(ByVal GetPkgStatus2Request As GetPkgStatus2Request, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("GetPkgStatus2", New Object() {GetPkgStatus2Request}, callback, asyncState)
        End Function
        
        Public Function EndGetPkgStatus2(ByVal asyncResult As System.IAsyncResult) As GetPkgStatus2Response
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),GetPkgStatus2Response)
        End Function
        
        ''' <summary>
        ''' LocationCfg is called like every other operation. Its result is only whatever the reply
        ''' body deserializes into.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function LocationCfg(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal LocationCfgRequest As LocationCfgRequest) As <System.Xml.Serialization.XmlElementAttribute("LocationCfgResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> LocationCfgResponse
            Dim results() As Object = Me.Invoke("LocationCfg", New Object() {LocationCfgRequest})
            Return CType(results(0),LocationCfgResponse)
        End Function
        
        Public Function BeginLocationCfg(ByVal LocationCfgRequest As LocationCfgRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("LocationCfg", New Object() {LocationCfgRequest}, callback, asyncState)
        End Function
        
        Public Function EndLocationCfg(ByVal asyncResult As System.IAsyncResult) As LocationCfgResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),LocationCfgResponse)
        End Function
        
        ''' <summary>
        ''' RemFromUld2 pairs with RemFromUld above in the same way AddToUld2 pairs with AddToUld: a
        ''' separate operation with separate message types.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function RemFromUld2(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal RemFromUld2Request As RemFromUld2Request) As <System.Xml.Serialization.XmlElementAttribute("RemFromUld2Response", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> RemFromUld2Response
            Dim results() As Object = Me.Invoke("RemFromUld2", New Object() {RemFromUld2Request})
            Return CType(results(0),RemFromUld2Response)
        End Function
        
        Public Function BeginRemFromUld2(ByVal RemFromUld2Request As RemFromUld2Request, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("RemFromUld2", New Object() {RemFromUld2Request}, callback, asyncState)
        End Function
        
        Public Function EndRemFromUld2(ByVal asyncResult As System.IAsyncResult) As RemFromUld2Response
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),RemFromUld2Response)
        End Function
        
        ''' <summary>
        ''' Ping goes through the same full path as every other operation. A normal return shows
        ''' that the endpoint, the transport settings and the message mapping all work, and a
        ''' failure raises the same exceptions as any other call.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function Ping(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal PingRequest As PingRequest) As <System.Xml.Serialization.XmlElementAttribute("PingResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> PingResponse
            Dim results() As Object = Me.Invoke("Ping", New Object() {PingRequest})
            Return CType(results(0),PingResponse)
        End Function
        
        Public Function BeginPing(ByVal PingRequest As PingRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("Ping", New Object() {PingRequest}, callback, asyncState)
        End Function
        
        Public Function EndPing(ByVal asyncResult As System.IAsyncResult) As PingResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),PingResponse)
        End Function
        
        ''' <summary>
        ''' DeleteUld follows the standard blocking pattern. The reply comes back as
        ''' DeleteUldResponse or the call throws, and no state in this proxy changes either way.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function DeleteUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal DeleteUldRequest As DeleteUldRequest) As <System.Xml.Serialization.XmlElementAttribute("DeleteUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> DeleteUldResponse
            Dim results() As Object = Me.Invoke("DeleteUld", New Object() {DeleteUldRequest})
            Return CType(results(0),DeleteUldResponse)
        End Function
        
        Public Function BeginDeleteUld(ByVal DeleteUldRequest As DeleteUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("DeleteUld", New Object() {DeleteUldRequest}, callback, asyncState)
        End Function
        
        Public Function EndDeleteUld(ByVal asyncResult As System.IAsyncResult) As DeleteUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),DeleteUldResponse)
        End Function
        
        ''' <summary>
        ''' AddToUld is the counterpart of AddToUld2 above. It takes an AddToUldRequest and returns
        ''' an AddToUldResponse.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function AddToUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal AddToUldRequest As AddToUldRequest) As <System.Xml.Serialization.XmlElementAttribute("AddToUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> AddToUldResponse
            Dim results() As Object = Me.Invoke("AddToUld", New Object() {AddToUldRequest})
            Return CType(results(0),AddToUldResponse)
        End Function
        
        Public Function BeginAddToUld(ByVal AddToUldRequest As AddToUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("AddToUld", New Object() {AddToUldRequest}, callback, asyncState)
        End Function
        
        Public Function EndAddToUld(ByVal asyncResult As System.IAsyncResult) As AddToUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),AddToUldResponse)
        End Function
        
        ''' <summary>
        ''' OpenUld follows the same trio pattern as the rest. The blocking form returns the
        ''' OpenUldResponse taken from index 0 of the parts array.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Bare)>  _
        Public Function OpenUld(<System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> ByVal OpenUldRequest As OpenUldRequest) As <System.Xml.Serialization.XmlElementAttribute("OpenUldResponse", [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> OpenUldResponse
            Dim results() As Object = Me.Invoke("OpenUld", New Object() {OpenUldRequest})
            Return CType(results(0),OpenUldResponse)
        End Function
        
        Public Function BeginOpenUld(ByVal OpenUldRequest As OpenUldRequest, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            Return Me.BeginInvoke("OpenUld", New Object() {OpenUldRequest}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' Completes a BeginOpenUld call on this instance. Faults and transport errors from the
        ''' background exchange are rethrown here rather than in the callback.
        ''' </summary>
        Public Function EndOpenUld(ByVal asyncResult As System.IAsyncResult) As OpenUldResponse
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),OpenUldResponse)
        End Function
        
    End Class
    
End Namespace

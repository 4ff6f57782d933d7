' Message classes for a SOAP web service built on System.Web.Services, with a Request class for
' each operation and a Response class to hold its reply. XmlSerializer turns each request into XML
' and reads each reply back into an object. Every class derives from one of the shared bases
' XmlRequest, XmlResponse, MultiEventResponse, AddOrRemRequest1 or AddOrRemRequest2, so many add
' no members and exist only to give an operation its own element type. Data moves only through
' public read-write properties backed by private fields. The property accessors do no validation,
' copying or defaulting.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace tslService

    ''' <summary>
    ''' The three attributes repeat on every class. DebuggerStepThrough makes the debugger step over
    ''' these accessors. DesignerCategory "code" keeps the designer from opening the class.
    ''' AnonymousType:=True keeps the type from being a named schema type. The Namespace value must
    ''' match the namespace of the service's elements, or XmlSerializer will not bind incoming
    ''' elements to these classes. This class adds no members, so its XML content is exactly what
    ''' AddOrRemRequest1 defines, the same as AddToUldRequest further down.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class RemFromUldRequest
        Inherits AddOrRemRequest1
    End Class

    ''' <summary>
    ''' Adds nothing to MultiEventResponse. The AddToUld, XcpScan, WhseScan, Scan and RemFromUld2
    ''' responses share that base, so code handling their results can work through the base type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class RemFromUldResponse
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' XmlSerializer writes base-class members first, then this class's own incremental element.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetFlexStatusRequest
        Inherits XmlRequest

        ''' <summary>
        ''' Integer is a value type and there is no matching Specified flag, so the incremental
        ''' element is always written. A caller that never sets it sends 0 rather than leaving the
        ''' element out.
        ''' </summary>
        Private incrementalField As Integer

        Public Property incremental() As Integer
            Get
                Return Me.incrementalField
            End Get
            Set(value As Integer)
                Me.incrementalField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply that carries a list of XmlFlexStatus items on top of whatever XmlResponse itself
    ''' holds.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetFlexStatusResponse
        Inherits XmlResponse

        Private flexStatusesField() As XmlFlexStatus

        ''' <summary>
        ''' With XmlElementAttribute on an array there is no wrapping element. Three statuses become
        ''' three flexStatuses elements directly inside the response. A null array writes no
        ''' flexStatuses elements at all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("flexStatuses")> _
        Public Property flexStatuses() As XmlFlexStatus()
            Get
                Return Me.flexStatusesField
            End Get
            Set(value As XmlFlexStatus())
                Me.flexStatusesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no parameters, so the request's XML holds only the members inherited from XmlRequest.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetSortTypesRequest
        Inherits XmlRequest
    End Class

    ''' <summary>
    ''' Reply listing sort types as plain strings rather than as objects.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetSortTypesResponse
        Inherits XmlResponse

        Private sortTypeField() As String

        ''' <summary>
        ''' Each string becomes its own sortType element, typed as the XML Schema token type. The
        ''' array {"A","B"} is written as two sibling sortType elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sortType", DataType:="token")> _
        Public Property sortType() As String()
            Get
                Return Me.sortTypeField
            End Get
            Set(value As String())
                Me.sortTypeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Sends a batch of XmlXcpEvent items in one call. It has the same shape as WhseScanRequest and
    ''' ScanRequest and differs only in the item type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class XcpScanRequest
        Inherits XmlRequest

        Private scansField() As XmlXcpEvent

        ''' <summary>
        ''' Each event is written as a separate scans element, in array order. An empty or null
        ''' array sends no scans elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("scans")> _
        Public Property scans() As XmlXcpEvent()
            Get
                Return Me.scansField
            End Get
            Set(value As XmlXcpEvent())
                Me.scansField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same empty MultiEventResponse shape as the other event-batch replies.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class XcpScanResponse
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' Batch request whose scans elements are laid out by XmlWhseEvent rather than by the other
    ''' scan event types.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class WhseScanRequest
        Inherits XmlRequest

        Private scansField() As XmlWhseEvent

        ''' <summary>
        ''' Array order is kept on the wire, and each XmlWhseEvent becomes one scans element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("scans")> _
        Public Property scans() As XmlWhseEvent()
            Get
                Return Me.scansField
            End Get
            Set(value As XmlWhseEvent())
                Me.scansField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty MultiEventResponse subclass that gives this operation its own reply type.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class WhseScanResponse
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' Five fields are written in the order mvmtNum, mvmtType, sortDate, mvmtDepartDate, eventTime,
    ''' after the inherited members. Reordering the properties changes the element order in the XML.
    ''' In OpenUldRequest, mvmtType comes much later in the sequence.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class CloseMovementRequest
        Inherits XmlRequest

        ''' <summary>
        ''' A field left Nothing means the element is left out, not sent empty, because no
        ''' IsNullable is set on the attribute.
        ''' </summary>
        Private mvmtNumField As String

        Private mvmtTypeField As String

        Private sortDateField As XmlDate

        Private mvmtDepartDateField As XmlDate

        Private eventTimeField As XmlDateTime

        ''' <summary>
        ''' Typed as an XML Schema token instead of a plain string.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property mvmtNum() As String
            Get
                Return Me.mvmtNumField
            End Get
            Set(value As String)
                Me.mvmtNumField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property mvmtType() As String
            Get
                Return Me.mvmtTypeField
            End Get
            Set(value As String)
                Me.mvmtTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElementAttribute, the element takes the property name and XmlDate decides its
        ''' content. A null value omits the element.
        ''' </summary>
        Public Property sortDate() As XmlDate
            Get
                Return Me.sortDateField
            End Get
            Set(value As XmlDate)
                Me.sortDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Also an XmlDate. It is serialized the same way as sortDate but under its own element
        ''' name.
        ''' </summary>
        Public Property mvmtDepartDate() As XmlDate
            Get
                Return Me.mvmtDepartDateField
            End Get
            Set(value As XmlDate)
                Me.mvmtDepartDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Event timestamp whose XML form is set by XmlDateTime. It is left out when Nothing.
        ''' </summary>
        Public Property eventTime() As XmlDateTime
            Get
                Return Me.eventTimeField
            End Get
            Set(value As XmlDateTime)
                Me.eventTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Derives from XmlResponse, not MultiEventResponse, so this reply has no per-event results
    ''' beyond what XmlResponse holds.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class CloseMovementResponse
        Inherits XmlResponse
    End Class

    ''' <summary>
    ''' General event batch whose scans elements hold XmlScanEvent items.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class ScanRequest
        Inherits XmlRequest

        Private scansField() As XmlScanEvent

        ''' <summary>
        ''' Written as repeated scans elements with no wrapper. A null array sends none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("scans")> _
        Public Property scans() As XmlScanEvent()
            Get
                Return Me.scansField
            End Get
            Set(value As XmlScanEvent())
                Me.scansField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Empty MultiEventResponse subclass for the general scan batch.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class ScanResponse
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' Parameterless request made up only of the XmlRequest members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetLoadPlansRequest
        Inherits XmlRequest
    End Class

    ''' <summary>
    ''' Reply carrying load plans as an array of XmlLoadPlan.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetLoadPlansResponse
        Inherits XmlResponse

        Private loadPlansField() As XmlLoadPlan

        ''' <summary>
        ''' Each plan is its own loadPlans element in the XML, and array order is kept.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("loadPlans")> _
        Public Property loadPlans() As XmlLoadPlan()
            Get
                Return Me.loadPlansField
            End Get
            Set(value As XmlLoadPlan())
                Me.loadPlansField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Adds no fields to XmlRequest.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetPkgStatus2Request
        Inherits XmlRequest
    End Class

    ''' <summary>
    ''' Reply that holds package statuses as XmlPkgStatus items.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class GetPkgStatus2Response
        Inherits XmlResponse

        Private pkgStatusesField() As XmlPkgStatus

        ''' <summary>
        ''' Repeated pkgStatuses elements without a container. A reply with no such elements fills
        ''' in nothing here.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pkgStatuses")> _
        Public Property pkgStatuses() As XmlPkgStatus()
            Get
                Return Me.pkgStatusesField
            End Get
            Set(value As XmlPkgStatus())
                Me.pkgStatusesField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request whose content is entirely inherited from XmlRequest.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class LocationCfgRequest
        Inherits XmlRequest
    End Class

    ''' <summary>
    ''' Reply carrying configuration entries as an array of XmlMapItem.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class LocationCfgResponse
        Inherits XmlResponse

        Private mapItemsField() As XmlMapItem

        ''' <summary>
        ''' One mapItems element per array entry, written directly inside the response element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("mapItems")> _
        Public Property mapItems() As XmlMapItem()
            Get
                Return Me.mapItemsField
            End Get
            Set(value As XmlMapItem())
                Me.mapItemsField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Derives from AddOrRemRequest2, unlike RemFromUldRequest, which derives from
    ''' AddOrRemRequest1. Its XML shape follows that other base even though the class name is so
    ''' close.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class RemFromUld2Request
        Inherits AddOrRemRequest2
    End Class

    ''' <summary>
    ''' Reply type for the request above. It shares the MultiEventResponse base with the other event
    ''' replies.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class RemFromUld2Response
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' Has no members of its own, so the request sends only what XmlRequest carries.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class PingRequest
        Inherits XmlRequest
    End Class

    ''' <summary>
    ''' Empty XmlResponse subclass, so any reply content comes from the base alone.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class PingResponse
        Inherits XmlResponse
    End Class

    ''' <summary>
    ''' Serializes sealNumber and then eventTime after the inherited members. The ULD number is not
    ''' among its own fields.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class DeleteUldRequest
        Inherits XmlRequest

        Private sealNumberField As String

        Private eventTimeField As XmlDateTime

        ''' <summary>
        ''' Token-typed string that is omitted from the XML when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property sealNumber() As String
            Get
                Return Me.sealNumberField
            End Get
            Set(value As String)
                Me.sealNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' Timestamp serialized through XmlDateTime. A null value drops the element.
        ''' </summary>
        Public Property eventTime() As XmlDateTime
            Get
                Return Me.eventTimeField
            End Get
            Set(value As XmlDateTime)
                Me.eventTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Plain XmlResponse reply with no added members.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class DeleteUldResponse
        Inherits XmlResponse
    End Class

    ''' <summary>
    ''' Shares the AddOrRemRequest1 layout with RemFromUldRequest, so the same data structure serves
    ''' both requests.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class AddToUldRequest
        Inherits AddOrRemRequest1
    End Class

    ''' <summary>
    ''' Empty MultiEventResponse subclass.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class AddToUldResponse
        Inherits MultiEventResponse
    End Class

    ''' <summary>
    ''' Declares eight elements, sent in this order after the base members: sealNumber, uldNumber,
    ''' mvmtNum, loadChartId, sortDate, sortType, mvmtType, eventTime. Keep this sequence when
    ''' editing, because XmlSerializer follows declaration order.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class OpenUldRequest
        Inherits XmlRequest

        ''' <summary>
        ''' Every reference-typed field below that is left Nothing is simply left out of the
        ''' request.
        ''' </summary>
        Private sealNumberField As String

        Private uldNumberField As String

        Private mvmtNumField As String

        Private loadChartIdField As String

        Private sortDateField As XmlDate

        ''' <summary>
        ''' A single token string here, while GetSortTypesResponse returns sortType as an array of
        ''' strings.
        ''' </summary>
        Private sortTypeField As String

        Private mvmtTypeField As String

        Private eventTimeField As XmlDateTime

        ''' <summary>
        ''' Token-typed string. It is omitted from the XML when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property sealNumber() As String
            Get
                Return Me.sealNumberField
            End Get
            Set(value As String)
                Me.sealNumberField = value
            End Set
        End Property

        ''' <summary>
        ''' ULD number is sent as a token, second in the element sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property uldNumber() As String
            Get
                Return Me.uldNumberField
            End Get
            Set(value As String)
                Me.uldNumberField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property mvmtNum() As String
            Get
                Return Me.mvmtNumField
            End Get
            Set(value As String)
                Me.mvmtNumField = value
            End Set
        End Property

        ''' <summary>
        ''' Token-typed string, placed after mvmtNum and before sortDate in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property loadChartId() As String
            Get
                Return Me.loadChartIdField
            End Get
            Set(value As String)
                Me.loadChartIdField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlDate property with no element attribute, so the element takes the property name.
        ''' </summary>
        Public Property sortDate() As XmlDate
            Get
                Return Me.sortDateField
            End Get
            Set(value As XmlDate)
                Me.sortDateField = value
            End Set
        End Property

        ''' <summary>
        ''' Single token value placed between sortDate and mvmtType.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property sortType() As String
            Get
                Return Me.sortTypeField
            End Get
            Set(value As String)
                Me.sortTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Sent as a token, second to last in the element sequence.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="token")> _
        Public Property mvmtType() As String
            Get
                Return Me.mvmtTypeField
            End Get
            Set(value As String)
                Me.mvmtTypeField = value
            End Set
        End Property

        ''' <summary>
        ''' Final element in the request, written through XmlDateTime.
        ''' </summary>
        Public Property eventTime() As XmlDateTime
            Get
                Return Me.eventTimeField
            End Get
            Set(value As XmlDateTime)
                Me.eventTimeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply type for opening a ULD. It adds nothing to XmlResponse.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://wwwapps.ups.com/tsl/tsl.xsd")> _
    Public Class OpenUldResponse
        Inherits XmlResponse
    End Class
End Namespace

/*
 * Sends four SOAP operations over HTTP and maps their XML bodies to typed objects. Each public
 * method wraps its request in a one-element array, passes it to the base class Invoke along with
 * the operation's name, and casts the first result to the matching response type. Every request
 * and response element carries the binding's XML namespace, which the serializer needs in order to
 * match the server's elements. The two request classes here add nothing to XmlRequest, and
 * RetailInventoryResponse adds only a list of items to XmlResponse. A SOAP fault from the server
 * comes out of Invoke as a thrown SoapException, not as a returned response.
 */
namespace LorreTro.TPDWebReference {
    using System.Web.Services;
    using System.Web.Services.Protocols;
    
    
    /// <summary>
    /// SOAP client for the parcel service, with the operations the program calls.
    /// </summary>
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TPDSoap11", Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class TPDService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        
        /// <summary>
        /// The default endpoint; the program sets Url from its settings before any call.
        /// </summary>
        public TPDService() {
            this.Url = "https://tpd.parcel.example:443/tpd/";
        }
        
        /// <summary>
        /// Document/literal with bare parameters, as in TODService: the request object is the body
        /// element, and the server dispatches on its name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("BuildingScanResponse", Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
        public BuildingScanResponse BuildingScan([System.Xml.Serialization.XmlElementAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")] BuildingScanRequest BuildingScanRequest) {
            // Invoke looks up this method's attributes by the name passed here, so the string must
            // stay equal to the method name; renaming one without the other breaks the call.
            object[] results = this.Invoke("BuildingScan", new object[] {
                        BuildingScanRequest});
            // The call has no out parameters, so results holds only the deserialized
            // BuildingScanResponse element, at index 0.
            return ((BuildingScanResponse)(results[0]));
        }
        
        /// <summary>
        /// LocationCfg follows the same pattern as BuildingScan. The empty first argument sends an
        /// empty SOAPAction header, so the body element name is the only thing that tells the
        /// operations apart.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("LocationCfgResponse", Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
        public LocationCfgResponse LocationCfg([System.Xml.Serialization.XmlElementAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")] LocationCfgRequest LocationCfgRequest) {
            object[] results = this.Invoke("LocationCfg", new object[] {
                        LocationCfgRequest});
            return ((LocationCfgResponse)(results[0]));
        }
        
        /// <summary>
        /// RetailInventory follows the same wrap, invoke and cast steps; its response is the one
        /// type here with fields of its own.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("RetailInventoryResponse", Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
        public RetailInventoryResponse RetailInventory([System.Xml.Serialization.XmlElementAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")] RetailInventoryRequest RetailInventoryRequest) {
            object[] results = this.Invoke("RetailInventory", new object[] {
                        RetailInventoryRequest});
            return ((RetailInventoryResponse)(results[0]));
        }
        
        /// <summary>
        /// FinalDelivery follows the same wrap, invoke and cast steps as the other three
        /// operations.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("FinalDeliveryResponse", Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
        public FinalDeliveryResponse FinalDelivery([System.Xml.Serialization.XmlElementAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")] FinalDeliveryRequest FinalDeliveryRequest) {
            object[] results = this.Invoke("FinalDelivery", new object[] {
                        FinalDeliveryRequest});
            return ((FinalDeliveryResponse)(results[0]));
        }
    }
    
    /// <summary>
    /// Has no members of its own; everything it sends comes from XmlRequest.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class LocationCfgRequest : XmlRequest {
    }
    
    /// <summary>
    /// Has no members of its own; everything it sends comes from XmlRequest.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RetailInventoryRequest : XmlRequest {
    }
    
    /// <summary>
    /// Because AnonymousType is set, the serializer names this type after the
    /// RetailInventoryResponse element given on the method's return value, not after its own type
    /// name. The inherited XmlResponse members are serialized along with invItems.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class RetailInventoryResponse : XmlResponse {
        
        /// <summary>
        /// Only the serializer fills this field, and no default array is created, so readers must
        /// check it for null before taking its Length.
        /// </summary>
        private XmlInvItem[] invItemsField;
        
        /// <summary>
        /// Repeated "invItems" elements with no wrapper; null when the location holds nothing.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("invItems")]
        public XmlInvItem[] invItems {
            get {
                return this.invItemsField;
            }
            set {
                this.invItemsField = value;
            }
        }
    }
}

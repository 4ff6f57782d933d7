// PLACEHOLDER (skeleton)
namespace LorreTro.TPDWebReference
{
    public class LocationCfgRequest : XmlRequest { }
    public class RetailInventoryRequest : XmlRequest { }
    public class RetailInventoryResponse : XmlResponse { public XmlInvItem[] invItems; }
    [System.Web.Services.WebServiceBindingAttribute(Name = "TPDSoap11", Namespace = "http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class TPDService : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        public BuildingScanResponse BuildingScan(BuildingScanRequest r) { throw new System.NotImplementedException(); }
        public LocationCfgResponse LocationCfg(LocationCfgRequest r) { throw new System.NotImplementedException(); }
        public RetailInventoryResponse RetailInventory(RetailInventoryRequest r) { throw new System.NotImplementedException(); }
        public FinalDeliveryResponse FinalDelivery(FinalDeliveryRequest r) { throw new System.NotImplementedException(); }
    }
}

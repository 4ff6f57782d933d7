/*
 * SOAP client proxy for a web service with three operations: Update, Commission and Decommission.
 * Each operation has a blocking method and a Begin/End pair for the asynchronous pattern. All of
 * them pass the request object to the inherited Invoke, BeginInvoke or EndInvoke, which send it
 * over HTTP and return the reply as an object array. The endpoint is Url, which the constructor
 * sets and callers may change before calling.
 */
namespace LorreTro.TODWebReference
{
    using System.Diagnostics;
    using System.Web.Services;
    using System.ComponentModel;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml.Serialization;
    
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name="TODSoap11", Namespace="http://tod.parcel.example/tod/tod.xsd")]
    public class TODService : System.Web.Services.Protocols.SoapHttpClientProtocol {
        /// <summary>
        /// Every new instance starts at the default endpoint. Assigning Url afterwards redirects
        /// all later calls.
        /// </summary>
        public TODService() {
            this.Url = "https://tod.parcel.example:443/tod/";
        }

        /// <summary>
        /// Document-literal with Bare parameters means the request object itself becomes the SOAP
        /// body element. The empty string is sent as the SOAPAction.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("UpdateResponse", Namespace="http://tod.parcel.example/tod/tod.xsd")]
        public UpdateResponse Update([System.Xml.Serialization.XmlElementAttribute(Namespace="http://tod.parcel.example/tod/tod.xsd")] UpdateRequest UpdateRequest) {
            object[] results = this.Invoke("Update", new object[] {
                        UpdateRequest});
            // Invoke returns the deserialized reply elements in order. With a single return value
            // the response is at index 0.
            return ((UpdateResponse)(results[0]));
        }

        public System.IAsyncResult BeginUpdate(UpdateRequest UpdateRequest, System.AsyncCallback callback, object asyncState) {
            // Starts the call without blocking. The callback and asyncState come back in the
            // IAsyncResult, which must then be handed to EndUpdate.
            return this.BeginInvoke("Update", new object[] {
                        UpdateRequest}, callback, asyncState);
        }

        public UpdateResponse EndUpdate(System.IAsyncResult asyncResult) {
            // Blocks until the call started by BeginUpdate finishes and throws any fault raised
            // during it.
            object[] results = this.EndInvoke(asyncResult);
            return ((UpdateResponse)(results[0]));
        }

        /// <summary>
        /// Same binding and result handling as Update, for the Commission request and reply types.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("CommissionResponse", Namespace="http://tod.parcel.example/tod/tod.xsd")]
        public CommissionResponse Commission([System.Xml.Serialization.XmlElementAttribute(Namespace="http://tod.parcel.example/tod/tod.xsd")] CommissionRequest CommissionRequest) {
            object[] results = this.Invoke("Commission", new object[] {
                        CommissionRequest});
            return ((CommissionResponse)(results[0]));
        }

        public System.IAsyncResult BeginCommission(CommissionRequest CommissionRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Commission", new object[] {
                        CommissionRequest}, callback, asyncState);
        }

        public CommissionResponse EndCommission(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((CommissionResponse)(results[0]));
        }

        /// <summary>
        /// Same pattern again. The name string passed to Invoke must match the method's own name,
        /// because the proxy looks up its metadata by that name.
        /// </summary>
        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("", Use=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle=System.Web.Services.Protocols.SoapParameterStyle.Bare)]
        [return: System.Xml.Serialization.XmlElementAttribute("DecommissionResponse", Namespace="http://tod.parcel.example/tod/tod.xsd")]
        public DecommissionResponse Decommission([System.Xml.Serialization.XmlElementAttribute(Namespace="http://tod.parcel.example/tod/tod.xsd")] DecommissionRequest DecommissionRequest) {
            object[] results = this.Invoke("Decommission", new object[] {
                        DecommissionRequest});
            return ((DecommissionResponse)(results[0]));
        }

        public System.IAsyncResult BeginDecommission(DecommissionRequest DecommissionRequest, System.AsyncCallback callback, object asyncState) {
            return this.BeginInvoke("Decommission", new object[] {
                        DecommissionRequest}, callback, asyncState);
        }

        public DecommissionResponse EndDecommission(System.IAsyncResult asyncResult) {
            object[] results = this.EndInvoke(asyncResult);
            return ((DecommissionResponse)(results[0]));
        }
    }
}

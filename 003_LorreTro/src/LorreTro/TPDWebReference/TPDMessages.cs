/*
 * Defines the XML message shapes exchanged with a stop, scan, time and location web service.
 * Request classes derive from XmlRequest, and response classes derive from XmlResponse or
 * XmlStopResponse. Stop and package payloads build on XmlStop and XmlPackage, so a request holds a
 * stop or scan array, and a stop holds a package array. XmlSerializer walks that nesting and
 * writes each public read/write property as a child element of the same name. Every type maps to a
 * schema type in one shared namespace, and the classes hold only field-backed accessors, so any
 * checking of values is left to the schema and the service.
 */
namespace LorreTro.TPDWebReference {
    /// <summary>
    /// This namespace must match the schema's target namespace exactly. If it differs, the
    /// serializer writes elements the service does not expect and ignores incoming ones, so
    /// properties keep their default values.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class XmlFinalPackage : XmlPackage {
        
        /// <summary>
        /// XmlSerializer writes the base XmlPackage elements first, then these properties in
        /// declaration order, so reordering the properties changes the element sequence sent to the
        /// service.
        /// </summary>
        private string scanCodeField;
        
        private string delRemarkField;
        
        /// <summary>
        /// A null payment leaves the nested payment element out of the XML entirely.
        /// </summary>
        private XmlPayment paymentField;
        
        /// <summary>
        /// By the XSD definition of normalizedString, the text holds no carriage returns, line
        /// feeds or tabs.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="normalizedString")]
        public string scanCode {
            get {
                return this.scanCodeField;
            }
            set {
                this.scanCodeField = value;
            }
        }
        
        /// <summary>
        /// By the XSD definition of token, the text also has no leading or trailing spaces and no
        /// runs of more than one space.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string delRemark {
            get {
                return this.delRemarkField;
            }
            set {
                this.delRemarkField = value;
            }
        }
        
        public XmlPayment payment {
            get {
                return this.paymentField;
            }
            set {
                this.paymentField = value;
            }
        }
    }
    
    /// <summary>
    /// Planned delivery stops list plain XmlPackage entries, while the final pickup stop below uses
    /// XmlFinalPackage, which adds scan code, remark and payment.
    /// </summary>
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class XmlPlannedDeliveryStop : XmlStop {
        
        private XmlPackage[] packagesField;
        
        /// <summary>
        /// XmlElement on an array flattens it, so each package becomes a sibling packages element
        /// with no wrapper. For example, two packages produce two consecutive packages elements,
        /// and a null array produces none. Without the attribute, the serializer would add a
        /// wrapper element and name the children after the type.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("packages")]
        public XmlPackage[] packages {
            get {
                return this.packagesField;
            }
            set {
                this.packagesField = value;
            }
        }
    }
    
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class XmlFinalPickupStop : XmlStop {
        
        private System.DateTime stopTimeField;
        
        private string scanCodeField;
        
        private XmlFinalPackage[] packagesField;
        
        /// <summary>
        /// A non-nullable DateTime is serialized even when it was never set, in which case it goes
        /// out as DateTime.MinValue. A missing element on input leaves it at that same value.
        /// </summary>
        public System.DateTime stopTime {
            get {
                return this.stopTimeField;
            }
            set {
                this.stopTimeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="normalizedString")]
        public string scanCode {
            get {
                return this.scanCodeField;
            }
            set {
                this.scanCodeField = value;
            }
        }
        
        /// <summary>
        /// Uses the same flattening as the planned stop, but each entry is typed as
        /// XmlFinalPackage, so it can carry scan code, remark and payment.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("packages")]
        public XmlFinalPackage[] packages {
            get {
                return this.packagesField;
            }
            set {
                this.packagesField = value;
            }
        }
    }
    
    /// <summary>
    /// AnonymousType=true maps the class to a type defined inline under its own element rather than
    /// a named schema type.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class FinalDeliveryRequest : XmlRequest {
        
        private XmlFinalDeliveryStop stopField;
        
        /// <summary>
        /// InterimDeliveryRequest uses this same stop type, so one XmlFinalDeliveryStop object can
        /// be sent through either request.
        /// </summary>
        public XmlFinalDeliveryStop stop {
            get {
                return this.stopField;
            }
            set {
                this.stopField = value;
            }
        }
    }
    
    /// <summary>
    /// Adds nothing to XmlStopResponse. The separate class gives the final-delivery reply its own
    /// element, as PlannedDeliveryResponse does for planned deliveries.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class FinalDeliveryResponse : XmlStopResponse {
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class BuildingScanRequest : XmlRequest {
        
        private string slicOverrideField;
        
        private XmlBuildingScan[] scansField;
        
        /// <summary>
        /// As a token, the value should carry no surrounding or repeated spaces. A null value omits
        /// the element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string slicOverride {
            get {
                return this.slicOverrideField;
            }
            set {
                this.slicOverrideField = value;
            }
        }
        
        /// <summary>
        /// Each scan is written as its own flat scans element, in array order.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("scans")]
        public XmlBuildingScan[] scans {
            get {
                return this.scansField;
            }
            set {
                this.scansField = value;
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class BuildingScanResponse : XmlResponse {
        
        /// <summary>
        /// Each count is read on its own, and nothing here checks that accepted plus rejected
        /// equals received. A reply of 5, 4 and 1 is kept as sent, and a missing element leaves its
        /// count at 0.
        /// </summary>
        private int scansReceivedField;
        
        private int scansAcceptedField;
        
        private int scansRejectedField;
        
        public int scansReceived {
            get {
                return this.scansReceivedField;
            }
            set {
                this.scansReceivedField = value;
            }
        }
        
        public int scansAccepted {
            get {
                return this.scansAcceptedField;
            }
            set {
                this.scansAcceptedField = value;
            }
        }
        
        public int scansRejected {
            get {
                return this.scansRejectedField;
            }
            set {
                this.scansRejectedField = value;
            }
        }
    }
    
    /// <summary>
    /// Carries only the members inherited from XmlRequest; the distinct class gives the request its
    /// own element.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PlannedStopsByLoopRequest : XmlRequest {
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class PlannedStopsByLoopResponse : XmlResponse {
        
        private XmlPlannedDeliveryStop[] deliveriesField;

        private XmlPlannedPickupStop[] pickupsField;

        /// <summary>
        /// Because deliveries is declared first, all deliveries elements come before any pickups
        /// element in the XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("deliveries")]
        public XmlPlannedDeliveryStop[] deliveries {
            get {
                return this.deliveriesField;
            }
            set {
                this.deliveriesField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("pickups")]
        public XmlPlannedPickupStop[] pickups {
            get {
                return this.pickupsField;
            }
            set {
                this.pickupsField = value;
            }
        }
    }
    
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class TimeSyncResponse : XmlResponse {
        
        private System.DateTime utcTimeField;
        
        private System.DateTime localTimeField;
        
        private string timeZoneNameField;
        
        /// <summary>
        /// utcTime and localTime are separate elements, and nothing here ties them to each other or
        /// to timeZoneName, so a caller comparing them must apply the offset itself.
        /// </summary>
        public System.DateTime utcTime {
            get {
                return this.utcTimeField;
            }
            set {
                this.utcTimeField = value;
            }
        }
        
        public System.DateTime localTime {
            get {
                return this.localTimeField;
            }
            set {
                this.localTimeField = value;
            }
        }
        
        /// <summary>
        /// Declared as token, so the zone name should be free of surrounding or repeated spaces.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string timeZoneName {
            get {
                return this.timeZoneNameField;
            }
            set {
                this.timeZoneNameField = value;
            }
        }
    }
    
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class PlannedDeliveryRequest : XmlRequest {

        private XmlPlannedDeliveryStop stopField;

        /// <summary>
        /// Holds one planned stop, whose flattened packages array supplies the package list.
        /// </summary>
        public XmlPlannedDeliveryStop stop {
            get {
                return this.stopField;
            }
            set {
                this.stopField = value;
            }
        }
    }

    /// <summary>
    /// Adds nothing to XmlStopResponse, matching FinalDeliveryResponse.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class PlannedDeliveryResponse : XmlStopResponse {
    }

    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class FinalPickupRequest : XmlRequest {
        
        private XmlFinalPickupStop stopField;
        
        /// <summary>
        /// Holds one final pickup stop with its stopTime, scanCode and XmlFinalPackage entries.
        /// </summary>
        public XmlFinalPickupStop stop {
            get {
                return this.stopField;
            }
            set {
                this.stopField = value;
            }
        }
    }
    
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public class LocationCfgResponse : XmlResponse {
        
        private XmlMapItem[] mapItemsField;
        
        /// <summary>
        /// Each map item becomes a sibling mapItems element with no wrapper.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("mapItems")]
        public XmlMapItem[] mapItems {
            get {
                return this.mapItemsField;
            }
            set {
                this.mapItemsField = value;
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class InterimDeliveryRequest : XmlRequest {
        
        private XmlFinalDeliveryStop stopField;
        
        /// <summary>
        /// Same payload type as FinalDeliveryRequest, so only the enclosing request element tells
        /// the two messages apart.
        /// </summary>
        public XmlFinalDeliveryStop stop {
            get {
                return this.stopField;
            }
            set {
                this.stopField = value;
            }
        }
    }
    
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    public class CustomersByLoopResponse : XmlResponse {
        
        private XmlAddress[] customersField;
        
        /// <summary>
        /// Customers arrive as flat customers elements, each deserialized into an XmlAddress.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("customers")]
        public XmlAddress[] customers {
            get {
                return this.customersField;
            }
            set {
                this.customersField = value;
            }
        }
    }
    
    /// <summary>
    /// XmlSerializer writes enum values as their member names, so RESIDENTIAL goes out as the text
    /// RESIDENTIAL. An incoming value not listed here makes deserialization throw
    /// InvalidOperationException.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public enum XmlDensity {
        
        RESIDENTIAL,
        
        COMMERCIAL,
        
        UNKNOWN,
    }
    
    /// <summary>
    /// The member names, including CHEQUE and CREDITCARD, are the exact texts sent and accepted, so
    /// renaming a member changes the wire value.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public enum XmlPaymentType {
        
        CASH,
        
        CHEQUE,
        
        CREDITCARD,
    }
}

/*
 * Defines the classes that XmlSerializer maps to and from XML elements in one fixed namespace:
 * requests, stops, packages, addresses, money amounts, scans and responses. Each class is a bag of
 * properties backed by private fields with no logic, and the attributes alone decide element
 * names, schema types and which subclasses the serializer recognises. Stop types derive from
 * XmlStop, PlannedPickupRequest extends XmlRequest with a single stop, and XmlStopResponse extends
 * XmlResponse with package counts. Optional value-type members are paired with an ignored
 * ...Specified flag that must be true for the member to be written.
 */
namespace LorreTro.TPDWebReference {
    using System.Xml.Serialization;
    using System.Web.Services;
    using System.Diagnostics;
    using System.Web.Services.Protocols;
    using System;
    using System.Xml;
    

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlRequest {
        
        /// <summary>
        /// Holds the seven request header values. PlannedPickupRequest inherits them, and
        /// XmlSerializer writes these base elements before the subclass's own element. Each field
        /// here is read and written only through the property of the same name without the Field
        /// suffix.
        /// </summary>
        private string locationField;
        
        private string loopField;
        
        private string deviceNameField;
        
        private long versionField;
        
        private string languageField;
        
        private string countryField;
        
        private string keyField;
        
        /// <summary>
        /// DataType token declares the element as schema type xs:token. Like the other string
        /// members, a null value is left out of the XML instead of being written as an empty
        /// element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string location {
            get {
                return this.locationField;
            }
            set {
                this.locationField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string loop {
            get {
                return this.loopField;
            }
            set {
                this.loopField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string deviceName {
            get {
                return this.deviceNameField;
            }
            set {
                this.deviceNameField = value;
            }
        }
        
        /// <summary>
        /// version is a value type with no Specified partner, so it is always written. A request
        /// that never sets it sends 0.
        /// </summary>
        public long version {
            get {
                return this.versionField;
            }
            set {
                this.versionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string language {
            get {
                return this.languageField;
            }
            set {
                this.languageField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        /// <summary>
        /// key is an ordinary token element, serialized with the other header values in declaration
        /// order.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string key {
            get {
                return this.keyField;
            }
            set {
                this.keyField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class PlannedPickupRequest : XmlRequest {
        
        /// <summary>
        /// AnonymousType means the schema declares this type inline instead of by name. The class
        /// adds only the stop element, written after the inherited header values.
        /// </summary>
        private XmlPlannedPickupStop stopField;
        
        /// <summary>
        /// The property is declared as XmlPlannedPickupStop, so the serializer writes the common
        /// stop elements followed by that type's repeated packages elements.
        /// </summary>
        public XmlPlannedPickupStop stop {
            get {
                return this.stopField;
            }
            set {
                this.stopField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlPlannedPickupStop))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlFinalPickupStop))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlFinalDeliveryStop))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlPlannedDeliveryStop))]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlStop {
        
        /// <summary>
        /// These stop members are shared by four subclasses. The XmlInclude attributes on the class
        /// let XmlSerializer write or read any of those subclasses where XmlStop is declared,
        /// marking the element with its xsi:type.
        /// </summary>
        private long stopIdField;

        /// <summary>
        /// stopId is written only while this flag is true, following the XmlSerializer convention
        /// for a property named with the Specified suffix. Setting stopId alone leaves it out of
        /// the XML. When reading, the serializer sets the flag when the element is present.
        /// </summary>
        private bool stopIdFieldSpecified;

        private string slicOverrideField;
        
        private System.DateTime planDateField;
        
        private int planSequenceField;
        
        private XmlDensity densityField;
        
        private XmlAddress addressField;
        
        private string userRefOneField;
        
        private string userRefTwoField;
        
        private string userRefThreeField;
        
        public long stopId {
            get {
                return this.stopIdField;
            }
            set {
                this.stopIdField = value;
            }
        }

        /// <summary>
        /// XmlIgnore keeps the flag itself out of the XML. It stays public because the serializer
        /// reads and sets it by name.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool stopIdSpecified {
            get {
                return this.stopIdFieldSpecified;
            }
            set {
                this.stopIdFieldSpecified = value;
            }
        }
        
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
        /// DataType date writes only the calendar date, so any time of day is dropped. A value at
        /// 14:30 is written as its date alone, and it reads back at midnight.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime planDate {
            get {
                return this.planDateField;
            }
            set {
                this.planDateField = value;
            }
        }
        
        /// <summary>
        /// planSequence has no Specified flag, so it is always written, as 0 when unset.
        /// </summary>
        public int planSequence {
            get {
                return this.planSequenceField;
            }
            set {
                this.planSequenceField = value;
            }
        }
        
        /// <summary>
        /// density and address are reference types, so each is omitted when null rather than
        /// written empty.
        /// </summary>
        public XmlDensity density {
            get {
                return this.densityField;
            }
            set {
                this.densityField = value;
            }
        }
        
        public XmlAddress address {
            get {
                return this.addressField;
            }
            set {
                this.addressField = value;
            }
        }
        
        /// <summary>
        /// userRefOne, userRefTwo and userRefThree are three independent free token elements,
        /// written in this order after address.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefOne {
            get {
                return this.userRefOneField;
            }
            set {
                this.userRefOneField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefTwo {
            get {
                return this.userRefTwoField;
            }
            set {
                this.userRefTwoField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefThree {
            get {
                return this.userRefThreeField;
            }
            set {
                this.userRefThreeField = value;
            }
        }
    }

    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public partial class XmlPlannedPickupStop : XmlStop {
        
        /// <summary>
        /// Holds the packages of a planned pickup stop, added after all inherited XmlStop elements.
        /// </summary>
        private XmlPackage[] packagesField;
        
        /// <summary>
        /// XmlElement on an array writes each item as its own packages element directly inside the
        /// stop, with no wrapper element. A null array writes nothing, and on reading the repeated
        /// elements are gathered back into the array.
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

    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlFinalPackage))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlPackage {
        
        /// <summary>
        /// The XmlInclude on XmlPackage lets an XmlFinalPackage be written or read wherever
        /// XmlPackage is the declared type.
        /// </summary>
        private string trackingNumberField;
        
        private string trackNumTypeField;
        
        private string shipperAccountField;
        
        private XmlMonetaryValue declaredValueField;
        
        private XmlMonetaryValue paymentDueField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string trackingNumber {
            get {
                return this.trackingNumberField;
            }
            set {
                this.trackingNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string trackNumType {
            get {
                return this.trackNumTypeField;
            }
            set {
                this.trackNumTypeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string shipperAccount {
            get {
                return this.shipperAccountField;
            }
            set {
                this.shipperAccountField = value;
            }
        }
        
        /// <summary>
        /// declaredValue and paymentDue both use XmlMonetaryValue, so each carries its own currency
        /// next to its amount.
        /// </summary>
        public XmlMonetaryValue declaredValue {
            get {
                return this.declaredValueField;
            }
            set {
                this.declaredValueField = value;
            }
        }
        
        public XmlMonetaryValue paymentDue {
            get {
                return this.paymentDueField;
            }
            set {
                this.paymentDueField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlMonetaryValue {
        
        /// <summary>
        /// Amounts are decimal, so base-10 values stay exact: 0.10 plus 0.20 gives 0.30 with no
        /// binary rounding. amount is always written, as 0 when unset.
        /// </summary>
        private decimal amountField;
        
        private string currencyField;
        
        public decimal amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        /// <summary>
        /// currency is a token element and is left out when null, leaving the amount without a
        /// currency in the XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string currency {
            get {
                return this.currencyField;
            }
            set {
                this.currencyField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlMapItem {
        
        /// <summary>
        /// Holds one key and value pair of token strings. Several items can form a simple map when
        /// placed in an array.
        /// </summary>
        private string keyField;
        
        private string valueField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string key {
            get {
                return this.keyField;
            }
            set {
                this.keyField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string value {
            get {
                return this.valueField;
            }
            set {
                // Inside this setter, value is the implicit setter parameter and not the property
                // of the same name, so the line stores the incoming string.
                this.valueField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlBuildingScan {
        
        /// <summary>
        /// Describes a single scan record, with an old and a new address alongside the tracking
        /// data.
        /// </summary>
        private string scanCodeField;
        
        private System.DateTime scanTimeField;
        
        private System.DateTime futureDateField;

        private bool futureDateFieldSpecified;

        private string trackingNumberField;
        
        private string trackNumTypeField;
        
        private XmlAddress oldAddressField;
        
        private XmlAddress newAddressField;
        
        private string remarksField;
        
        private string userRefOneField;
        
        private string userRefTwoField;
        
        private string userRefThreeField;
        
        private string dlLoopField;
        
        private string dlCarField;
        
        /// <summary>
        /// normalizedString declares the element as xs:normalizedString instead of xs:token, the
        /// schema type used by most other strings here.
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
        /// With no DataType, scanTime maps to xs:dateTime and keeps both date and time. It is
        /// always written, as DateTime.MinValue when unset.
        /// </summary>
        public System.DateTime scanTime {
            get {
                return this.scanTimeField;
            }
            set {
                this.scanTimeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime futureDate {
            get {
                return this.futureDateField;
            }
            set {
                this.futureDateField = value;
            }
        }

        /// <summary>
        /// futureDate is written only while this flag is true. Reading sets the flag when the
        /// element is present, so callers check it before trusting futureDate.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool futureDateSpecified {
            get {
                return this.futureDateFieldSpecified;
            }
            set {
                this.futureDateFieldSpecified = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string trackingNumber {
            get {
                return this.trackingNumberField;
            }
            set {
                this.trackingNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string trackNumType {
            get {
                return this.trackNumTypeField;
            }
            set {
                this.trackNumTypeField = value;
            }
        }
        
        /// <summary>
        /// oldAddress and newAddress are separate XmlAddress instances. Either is omitted when
        /// null.
        /// </summary>
        public XmlAddress oldAddress {
            get {
                return this.oldAddressField;
            }
            set {
                this.oldAddressField = value;
            }
        }
        
        public XmlAddress newAddress {
            get {
                return this.newAddressField;
            }
            set {
                this.newAddressField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string remarks {
            get {
                return this.remarksField;
            }
            set {
                this.remarksField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefOne {
            get {
                return this.userRefOneField;
            }
            set {
                this.userRefOneField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefTwo {
            get {
                return this.userRefTwoField;
            }
            set {
                this.userRefTwoField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string userRefThree {
            get {
                return this.userRefThreeField;
            }
            set {
                this.userRefThreeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string dlLoop {
            get {
                return this.dlLoopField;
            }
            set {
                this.dlLoopField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string dlCar {
            get {
                return this.dlCarField;
            }
            set {
                this.dlCarField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlAddress {
        
        /// <summary>
        /// Splits an address into thirteen token strings, each written as its own element in
        /// declaration order and left out when null.
        /// </summary>
        private string customerNameField;
        
        private string streetNumberField;
        
        private string streetNamePrefixField;
        
        private string streetNameField;
        
        private string streetTypeField;
        
        private string streetNameSuffixField;
        
        private string floorNumberField;
        
        private string suiteNumberField;
        
        private string stateField;
        
        private string municipalityField;
        
        private string barrioField;
        
        private string postalCodeField;
        
        private string countryField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string customerName {
            get {
                return this.customerNameField;
            }
            set {
                this.customerNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string streetNumber {
            get {
                return this.streetNumberField;
            }
            set {
                this.streetNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string streetNamePrefix {
            get {
                return this.streetNamePrefixField;
            }
            set {
                this.streetNamePrefixField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string streetName {
            get {
                return this.streetNameField;
            }
            set {
                this.streetNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string streetType {
            get {
                return this.streetTypeField;
            }
            set {
                this.streetTypeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string streetNameSuffix {
            get {
                return this.streetNameSuffixField;
            }
            set {
                this.streetNameSuffixField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string floorNumber {
            get {
                return this.floorNumberField;
            }
            set {
                this.floorNumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string suiteNumber {
            get {
                return this.suiteNumberField;
            }
            set {
                this.suiteNumberField = value;
            }
        }
        
        /// <summary>
        /// state, municipality, barrio, postalCode and country follow the street parts in this
        /// order in the XML.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string state {
            get {
                return this.stateField;
            }
            set {
                this.stateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string municipality {
            get {
                return this.municipalityField;
            }
            set {
                this.municipalityField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string barrio {
            get {
                return this.barrioField;
            }
            set {
                this.barrioField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string postalCode {
            get {
                return this.postalCodeField;
            }
            set {
                this.postalCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlInvItem {
        
        /// <summary>
        /// Pairs a tracking number with a scan time and a scan code.
        /// </summary>
        private string trackNumField;
        
        private System.DateTime scanTimeField;
        
        private string scanCodeField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string trackNum {
            get {
                return this.trackNumField;
            }
            set {
                this.trackNumField = value;
            }
        }
        
        /// <summary>
        /// scanTime is a full xs:dateTime and always written, as DateTime.MinValue when unset.
        /// </summary>
        public System.DateTime scanTime {
            get {
                return this.scanTimeField;
            }
            set {
                this.scanTimeField = value;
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
    }

    [System.Xml.Serialization.XmlIncludeAttribute(typeof(XmlStopResponse))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlResponse {
        
        /// <summary>
        /// These are the fields common to every response. The XmlInclude on the class lets an
        /// XmlStopResponse be read where XmlResponse is declared.
        /// </summary>
        private bool successField;
        
        private string msgNameField;
        
        private string msgTextField;
        
        private string txIdField;
        
        /// <summary>
        /// success is a plain bool, so a response without this element reads back as false.
        /// </summary>
        public bool success {
            get {
                return this.successField;
            }
            set {
                this.successField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string msgName {
            get {
                return this.msgNameField;
            }
            set {
                this.msgNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string msgText {
            get {
                return this.msgTextField;
            }
            set {
                this.msgTextField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string txId {
            get {
                return this.txIdField;
            }
            set {
                this.txIdField = value;
            }
        }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public partial class XmlStopResponse : XmlResponse {
        
        /// <summary>
        /// Adds stop-level results after the inherited response elements.
        /// </summary>
        private long stopIdField;
        
        /// <summary>
        /// The three package counts are independent ints. Nothing here checks that accepted plus
        /// rejected equals received.
        /// </summary>
        private int pkgsReceivedField;
        
        private int pkgsAcceptedField;
        
        private int pkgsRejectedField;
        
        public long stopId {
            get {
                return this.stopIdField;
            }
            set {
                this.stopIdField = value;
            }
        }
        
        public int pkgsReceived {
            get {
                return this.pkgsReceivedField;
            }
            set {
                this.pkgsReceivedField = value;
            }
        }
        
        public int pkgsAccepted {
            get {
                return this.pkgsAcceptedField;
            }
            set {
                this.pkgsAcceptedField = value;
            }
        }
        
        public int pkgsRejected {
            get {
                return this.pkgsRejectedField;
            }
            set {
                this.pkgsRejectedField = value;
            }
        }
    }

    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public partial class XmlPayment {
        
        /// <summary>
        /// Combines an amount with a payment type, each written as its own element and omitted when
        /// null.
        /// </summary>
        private XmlMonetaryValue valueField;
        
        private XmlPaymentType typeField;
        
        public XmlMonetaryValue value {
            get {
                return this.valueField;
            }
            set {
                // As in XmlMapItem, value here is the setter parameter, so the incoming
                // XmlMonetaryValue is stored in valueField.
                this.valueField = value;
            }
        }
        
        public XmlPaymentType type {
            get {
                return this.typeField;
            }
            set {
                this.typeField = value;
            }
        }
    }

    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://wwwapps.ups.com/tpd/tpd.xsd")]
    public partial class XmlFinalDeliveryStop : XmlStop {
        
        /// <summary>
        /// Adds delivery details after the common stop elements, ending with a repeated packages
        /// element of XmlFinalPackage items.
        /// </summary>
        private string sigConfirmField;
        
        private string delLocCodeField;
        
        private string infoNoticeField;
        
        private System.DateTime stopTimeField;
        
        private string signatureField;
        
        private XmlFinalPackage[] packagesField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string sigConfirm {
            get {
                return this.sigConfirmField;
            }
            set {
                this.sigConfirmField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string delLocCode {
            get {
                return this.delLocCodeField;
            }
            set {
                this.delLocCodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string infoNotice {
            get {
                return this.infoNoticeField;
            }
            set {
                this.infoNoticeField = value;
            }
        }
        
        /// <summary>
        /// stopTime is a full xs:dateTime and always written, as DateTime.MinValue when unset.
        /// </summary>
        public System.DateTime stopTime {
            get {
                return this.stopTimeField;
            }
            set {
                this.stopTimeField = value;
            }
        }
        
        /// <summary>
        /// signature is the only string in this class without a DataType, so it maps to plain
        /// xs:string rather than xs:token.
        /// </summary>
        public string signature {
            get {
                return this.signatureField;
            }
            set {
                this.signatureField = value;
            }
        }
        
        /// <summary>
        /// As in XmlPlannedPickupStop, each package becomes its own packages element with no
        /// wrapper, and a null array writes none.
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
}

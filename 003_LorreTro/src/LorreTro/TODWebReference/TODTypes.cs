namespace LorreTro.TODWebReference
{
    /// <summary>
    /// Message types of the tracking-device service (TODService). Like the TPD types, each request
    /// and response is the anonymous type of its own element in the tod.xsd namespace, and each
    /// property is one element of the same name.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class UpdateRequest {

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string key { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string locCode { get; set; }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class UpdateResponse {

        public bool success { get; set; }

        /// <summary>
        /// The update package, sent as base64; null (element absent) when there is none.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="base64Binary")]
        public byte[] update { get; set; }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CommissionRequest {

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string appAbbr { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string key { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string locCode { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string model { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string os { get; set; }

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string serialNum { get; set; }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class CommissionResponse {

        public bool success { get; set; }

        /// <summary>
        /// The key issued to the device; null when commissioning failed.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string key { get; set; }

        /// <summary>
        /// Why commissioning failed; null on success.
        /// </summary>
        public XmlError error { get; set; }
    }

    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class XmlError {

        [System.Xml.Serialization.XmlElementAttribute(DataType="token")]
        public string reason { get; set; }
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class DecommissionRequest {
    }

    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://tod.parcel.example/tod/tod.xsd")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    public class DecommissionResponse {
    }
}

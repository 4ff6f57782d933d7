namespace LorreTro.TPDWebReference {
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tpd.example/tpd/tpd.xsd")]
    public enum XmlDensity {
        
        /// <remarks/>
        RESIDENTIAL,
        
        /// <remarks/>
        COMMERCIAL,
        
        /// <remarks/>
        UNKNOWN,
    }
    
    /// <remarks/>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://tpd.example/tpd/tpd.xsd")]
    public enum XmlPaymentType {
        
        /// <remarks/>
        CASH,
        
        /// <remarks/>
        CHEQUE,
        
        /// <remarks/>
        CREDITCARD,
    }
}

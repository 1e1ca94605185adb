namespace Unique.SwitchAPI.Cisco.APIProxy
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.SoapType(Namespace = "http://schemas.cisco.com/ast/soap/")]
    public enum RisReturnCode
    {

        /// <remarks/>
        Ok,

        /// <remarks/>
        NotFound,

        /// <remarks/>
        InvalidRequest,

        /// <remarks/>
        InternalError,

        /// <remarks/>
        NodeNotResponding,

        /// <remarks/>
        InvalidNodeName,
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SelectCmDeviceCompletedEventHandler(object sender, SelectCmDeviceCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SelectCtiItemCompletedEventHandler(object sender, SelectCtiItemCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void SelectCmDeviceSIPCompletedEventHandler(object sender, SelectCmDeviceSIPCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.SoapType(Namespace = "http://schemas.cisco.com/ast/soap/")]
    public enum ProtocolType
    {

        /// <remarks/>
        Any,

        /// <remarks/>
        SCCP,

        /// <remarks/>
        SIP,

        /// <remarks/>
        Unknown,
    }

    public enum ItemChoiceType126
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType142
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":domainName")]
        domainName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType149
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType32
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType33
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":password")]
        password,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":pin")]
        pin,
    }

    public enum ItemChoiceType44
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":serviceName")]
        serviceName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType65
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType70
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemChoiceType79
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":name")]
        name,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemsChoiceType20
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":pattern")]
        pattern,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartitionName")]
        routePartitionName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemsChoiceType44
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":blfDirn")]
        blfDirn,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartition")]
        routePartition,
    }

    public enum ItemsChoiceType46
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":pattern")]
        pattern,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartitionName")]
        routePartitionName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemsChoiceType47
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":pattern")]
        pattern,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartitionName")]
        routePartitionName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }

    public enum ItemsChoiceType5
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":blfDirn")]
        blfDirn,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartition")]
        routePartition,
    }

    public enum ItemsChoiceType75
    {

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":pattern")]
        pattern,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":routePartitionName")]
        routePartitionName,

        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute(":uuid")]
        uuid,
    }
}

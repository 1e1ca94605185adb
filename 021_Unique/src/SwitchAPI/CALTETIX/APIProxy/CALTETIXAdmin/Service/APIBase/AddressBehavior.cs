namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
{
    using System;
    using System.CodeDom.Compiler;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;

    /// <remarks/>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum AddressBehavior
    {
        
        /// <remarks/>
        Singleton,
        
        /// <remarks/>
        Group,
        
        /// <remarks/>
        RoundRobinGroup,
        
        /// <remarks/>
        TrunkGroup,
        
        /// <remarks/>
        LinearGroup,
    }
}

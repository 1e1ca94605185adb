namespace Unique.SwitchAPI.CALTETIX.APIProxy.CALTETIXAdmin.Service.APIBase
{
    using System;
    using System.CodeDom.Compiler;
    using System.Xml.Serialization;

    /// <remarks>
    /// Data contract of the CALTETIX admin service. The members come from the service's WSDL,
    /// which is not in the repository, and no code names one; the enum stands in as the type the
    /// CALTETIX schema drop-downs and the admin proxies name.
    /// </remarks>
    [System.Xml.Serialization.XmlType(Namespace="http://admin.spherecom.com/")]
    [System.Serializable()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public enum UserAgentTypes
    {
    }
}

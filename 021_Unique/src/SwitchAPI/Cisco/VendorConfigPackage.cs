using System;
using System.Xml;
using Unique.Framework.StandardDirectory.Model;

namespace Unique.SwitchAPI.Cisco
{
    /// <summary>
    /// One feature of a phone's vendor (product specific) configuration as the switch holds it: the
    /// feature it is (its feature code, by the manufacturer's feature name) and the XML node of its value.
    /// </summary>
    [Serializable]
    public class VendorConfigPackage
    {
        public FeatureDefinitionDataModel FeatureModelList { get; set; }
        public XmlNode ValueNode { get; set; }
    }
}

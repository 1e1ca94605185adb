/*
 * Holds the Cisco display groups for one device, together with its vendor config features, as a
 * plain property bag. It has no logic, and every property stays null until a caller assigns it.
 */
using System.Collections.Generic;
using Unique.Framework.Generic.SwitchInterface;
using Unique.Framework.Generic;
using Unique.Framework.Web;
using Unique.Lib.Model.UtilityModels;
using Unique.Lib.Model.Display;
using Unique.CAIRSEvents.Base.Event.DatabaseEvent;
using Unique.SwitchAPI.Cisco.APIProxy.Version11;
using Unique.Base.Utility;
using Unique.SwitchAPI.Cisco;

namespace Unique.Framework.StandardSets.Sync.Cisco
{
    public class CiscoDetails
    {
        public Lib.Model.Display.CiscoDeviceInformationGroup DeviceInformationGroup { get; set; }
        public Lib.Model.Display.CiscoDeviceProfileInformationGroup DeviceProfileInformationGroup { get; set; }
        public Lib.Model.Display.CiscoProtocolSpecificInformationGroup ProtocolSpecificInformationGroup { get; set; }
        public Lib.Model.Display.CiscoCertificationAuthorityProxyFunctionInformationGroup CertificationAuthorityProxyFunctionInformationGroup { get; set; }
        public Lib.Model.Display.CiscoMlppAndConfidentialAccessLevelInformationGroup MlppAndConfidentialAccessLevelInformationGroup { get; set; }
        public Lib.Model.Display.CiscoDoNotDisturbGroup DoNotDisturbGroup { get; set; }
        /// <summary>
        /// Vendor config features looked up by a string key; this class neither builds nor checks
        /// the dictionary, so its keys and values are whatever the caller assigns.
        /// </summary>
        public Dictionary<string, CairsVendorConfigFeature> VendorConfigFeatures { get; set; }
    }
}

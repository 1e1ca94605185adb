using System;
using Unique.SwitchAPI.Cisco.APIProxy.Version11;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// One phone read from a Unified CM switch for the sync: its device name, uuid and class, its
    /// settings, with the phone exactly as getPhone returned it (kept as JSON in the sync queue; CompletePhoneRecordConverter
    /// reads it back).
    /// </summary>
    [Serializable]
    public partial class CompletePhoneRecord
    {
        public string DeviceName { get; set; }

        /// <summary>
        /// The phone's uuid on the switch.
        /// </summary>
        public Guid CucmGuid { get; set; }

        /// <summary>
        /// The phone as the switch returned it; null when it was not read.
        /// </summary>
        public RPhone RawRPhoneRecord { get; set; }

        /// <summary>
        /// The phone's device class as the switch names it ("Phone", "Device Profile", ...).
        /// </summary>
        public string DeviceClass { get; set; }

        /// <summary>
        /// The phone's settings by section.
        /// </summary>
        public Device Device { get; set; } = new Device();

        /// <summary>
        /// The phone as the switch's phone list reported it; null when it was not listed.
        /// </summary>
        public SwitchPhoneListQueryRecord RawSwitchQueryRecord { get; set; }

        /// <summary>
        /// The phone's vendor (product specific) configuration, one package a feature.
        /// </summary>
        public System.Collections.Generic.List<VendorConfigPackage> VendorConfigPackage { get; set; } = new System.Collections.Generic.List<VendorConfigPackage>();
    }
}

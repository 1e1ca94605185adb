using System;
using Unique.SwitchAPI.Cisco.APIProxy.Version11;

namespace Unique.SwitchAPI.Cisco.DataTransfer
{
    /// <summary>
    /// One phone read from a Unified CM switch for the sync: its device name and uuid, with the phone
    /// exactly as getPhone returned it (kept as JSON in the sync queue; CompletePhoneRecordConverter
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
    }
}

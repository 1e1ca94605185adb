using Unique.Framework.StandardSets.Sync.Cisco;
using Unique.Lib.Model.Display;
using Unique.SwitchAPI.Cisco.DataTransfer;

namespace Unique.Sync.Record
{
    /// <summary>
    /// One phone in the Cisco sync: the CAIRS record and the switch's record of it, compared part
    /// by part.
    /// </summary>
    public class CairsCiscoRecordSyncPackage
    {
        public CairsCiscoRecord CairsRecord { get; set; }
        public CompletePhoneRecord SwitchRecord { get; set; }
    }

    /// <summary>
    /// A Cisco phone as CAIRS holds it: the phone row, its standard set device and the set's
    /// association with the switch's device, and the phone's setting groups.
    /// </summary>
    public class CairsCiscoRecord
    {
        public CiscoPhone CiscoPhone { get; set; }
        public StandardSetDevice StandardSetDevice { get; set; }
        public StandardSetCiscoPhoneAssoc StandardSetCiscoAssociation { get; set; }
        public CiscoDetails Details { get; set; }
    }
}

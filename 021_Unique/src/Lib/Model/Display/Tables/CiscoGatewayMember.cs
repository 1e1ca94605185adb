/*
 * Maps one row of the Cisco_Gateway_Member table, whose name has underscores unlike the class
 * name, to a slot, subunit and port position under the gateway given by CiscoGatewayGuid, plus a
 * CucmMemberId string. The constructor creates the key through the setter, and every setter
 * reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Cisco_Gateway_Member")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoGatewayMember : CairsDBRecord<CiscoGatewayMember>
    {
        public CiscoGatewayMember()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _CiscoGatewayGuid;
        [Column("CiscoGatewayGuid")]
        public System.Guid CiscoGatewayGuid
        {
            get { return _CiscoGatewayGuid; }
            set { _CiscoGatewayGuid = value; MarkColumnModified("CiscoGatewayGuid"); }
        }

        /// <summary>
        /// Slot, Subunit and Port are non-nullable bytes, so each holds 0 to 255 and a new instance
        /// starts all three at 0; no range check is made.
        /// </summary>
        private byte _Slot;
        [Column("Slot")]
        public byte Slot
        {
            get { return _Slot; }
            set { _Slot = value; MarkColumnModified("Slot"); }
        }

        private byte _Subunit;
        [Column("Subunit")]
        public byte Subunit
        {
            get { return _Subunit; }
            set { _Subunit = value; MarkColumnModified("Subunit"); }
        }

        private byte _Port;
        [Column("Port")]
        public byte Port
        {
            get { return _Port; }
            set { _Port = value; MarkColumnModified("Port"); }
        }

        private string _CucmMemberId;
        [Column("CucmMemberId")]
        public string CucmMemberId
        {
            get { return _CucmMemberId; }
            set { _CucmMemberId = value; MarkColumnModified("CucmMemberId"); }
        }
    }
}

/*
 * Maps a row of the Cisco_Mlpp_and_Confidential_Access_Level_Information_Group table, which ties a
 * phone, through CiscoPhoneGuid, to optional MLPP domain, indication and preemption Guids and to a
 * confidential access level. The link columns are nullable Guids, so each can be absent on its
 * own, while the phone link is required by type. The constructor fills the GUID key, which is not
 * auto-incremented, through its setter, and every setter reports its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Cisco_Mlpp_and_Confidential_Access_Level_Information_Group")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMlppAndConfidentialAccessLevelInformationGroup : CairsDBRecord<CiscoMlppAndConfidentialAccessLevelInformationGroup>
    {
        public CiscoMlppAndConfidentialAccessLevelInformationGroup()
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

        /// <summary>
        /// Non-nullable, so every instance carries some phone Guid, which is the default one if
        /// never assigned.
        /// </summary>
        private System.Guid _CiscoPhoneGuid;
        [Column("CiscoPhoneGuid")]
        public System.Guid CiscoPhoneGuid
        {
            get { return _CiscoPhoneGuid; }
            set { _CiscoPhoneGuid = value; MarkColumnModified("CiscoPhoneGuid"); }
        }

        /// <summary>
        /// Null means no domain. No check here confirms that a given Guid exists as a domain row.
        /// </summary>
        private System.Guid? _MlppDomainGuid;
        [Column("MlppDomainGuid")]
        public System.Guid? MlppDomainGuid
        {
            get { return _MlppDomainGuid; }
            set { _MlppDomainGuid = value; MarkColumnModified("MlppDomainGuid"); }
        }

        private System.Guid? _MlppIndicationGuid;
        [Column("MlppIndicationGuid")]
        public System.Guid? MlppIndicationGuid
        {
            get { return _MlppIndicationGuid; }
            set { _MlppIndicationGuid = value; MarkColumnModified("MlppIndicationGuid"); }
        }

        private System.Guid? _MlppPreemptionGuid;
        [Column("MlppPreemptionGuid")]
        public System.Guid? MlppPreemptionGuid
        {
            get { return _MlppPreemptionGuid; }
            set { _MlppPreemptionGuid = value; MarkColumnModified("MlppPreemptionGuid"); }
        }

        /// <summary>
        /// byte? keeps null distinct from mode 0. Nothing here ties this mode to whether
        /// ConfidentialAccessLevelGuid is set.
        /// </summary>
        private byte? _Confidential_Access_Mode;
        [Column("Confidential_Access_Mode")]
        public byte? Confidential_Access_Mode
        {
            get { return _Confidential_Access_Mode; }
            set { _Confidential_Access_Mode = value; MarkColumnModified("Confidential_Access_Mode"); }
        }

        private System.Guid? _ConfidentialAccessLevelGuid;
        [Column("ConfidentialAccessLevelGuid")]
        public System.Guid? ConfidentialAccessLevelGuid
        {
            get { return _ConfidentialAccessLevelGuid; }
            set { _ConfidentialAccessLevelGuid = value; MarkColumnModified("ConfidentialAccessLevelGuid"); }
        }
    }
}

/*
 * Maps a row of CiscoServicesProvisioning: a GUID key created in the constructor, a non-nullable
 * SwitchGUID, and one text column. Every setter stores its value and then reports its column name
 * to the inherited MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoServicesProvisioning")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoServicesProvisioning : CairsDBRecord<CiscoServicesProvisioning>
    {
        public CiscoServicesProvisioning()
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

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The value is a free string, and the setter stores null, empty or any text unchanged. It
        /// calls MarkColumnModified even when the same value is assigned again, because nothing
        /// here compares old and new.
        /// </summary>
        private string _Services_Provisioning;
        [Column("Services_Provisioning")]
        public string Services_Provisioning
        {
            get { return _Services_Provisioning; }
            set { _Services_Provisioning = value; MarkColumnModified("Services_Provisioning"); }
        }
    }
}

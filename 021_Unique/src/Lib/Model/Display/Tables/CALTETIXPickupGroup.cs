/*
 * Maps rows of the CALTETIXPickupGroup table, each holding only a name under a switch. The
 * constructor assigns a new GUID key through its setter, and every setter reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CALTETIXPickupGroup")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXPickupGroup : CairsDBRecord<CALTETIXPickupGroup>
    {
        public CALTETIXPickupGroup()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // This key is a Guid, the same type as the nullable CALTETIXPickupGroupGUID column on
            // CALTETIXStation.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _CALTETIX_Pickup_Group_Name;
        [Column("CALTETIX_Pickup_Group_Name")]
        public string CALTETIX_Pickup_Group_Name
        {
            get { return _CALTETIX_Pickup_Group_Name; }
            // Reassigning the same name still marks the column modified.
            set { _CALTETIX_Pickup_Group_Name = value; MarkColumnModified("CALTETIX_Pickup_Group_Name"); }
        }
    }
}

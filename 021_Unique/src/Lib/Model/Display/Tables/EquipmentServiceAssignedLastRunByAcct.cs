/*
 * Maps rows of EquipmentServiceAssignedLastRunByAcct to objects through NPoco attributes, with a
 * GUID, a nullable BilledAssignmentAccountGUID and a nullable Last_Run_Date. Each property setter
 * first stores its value in a private backing field and then passes the matching column name to
 * the inherited MarkColumnModified, so every assignment through a property is reported by column
 * name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("EquipmentServiceAssignedLastRunByAcct")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceAssignedLastRunByAcct : CairsDBRecord<EquipmentServiceAssignedLastRunByAcct>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid? _BilledAssignmentAccountGUID;
        [Column("BilledAssignmentAccountGUID")]
        public System.Guid? BilledAssignmentAccountGUID
        {
            get { return _BilledAssignmentAccountGUID; }
            set { _BilledAssignmentAccountGUID = value; MarkColumnModified("BilledAssignmentAccountGUID"); }
        }

        private System.DateTime? _Last_Run_Date;
        [Column("Last_Run_Date")]
        public System.DateTime? Last_Run_Date
        {
            get { return _Last_Run_Date; }
            set { _Last_Run_Date = value; MarkColumnModified("Last_Run_Date"); }
        }
    }
}

/*
 * Maps a row of BilledAssignmentHardwareAssoc through NPoco. It links a BilledAssignmentGUID to a
 * HardwareGUID, which is the table's primary key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentHardwareAssoc")]
    [PrimaryKey("HardwareGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentHardwareAssoc : CairsDBRecord<BilledAssignmentHardwareAssoc>
    {
        /// <summary>
        /// AutoIncrement is false, so the database supplies no key and each new instance gets a
        /// fresh HardwareGUID. Setting it through the property marks that column modified from the
        /// start.
        /// </summary>
        public BilledAssignmentHardwareAssoc()
        {
            HardwareGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _HardwareGUID;
        [Column("HardwareGUID")]
        public System.Guid HardwareGUID
        {
            get { return _HardwareGUID; }
            set { _HardwareGUID = value; MarkColumnModified("HardwareGUID"); }
        }
    }
}

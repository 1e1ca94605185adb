/*
 * Maps a row of BilledAssignmentSetButtonAssoc through NPoco. SetButtonGUID is the primary key and
 * BilledAssignmentGUID is the linked column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentSetButtonAssoc")]
    [PrimaryKey("SetButtonGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentSetButtonAssoc : CairsDBRecord<BilledAssignmentSetButtonAssoc>
    {
        /// <summary>
        /// AutoIncrement is false, so the key is created in code and every new instance carries its
        /// own SetButtonGUID, already marked modified. Replace it after construction when a known
        /// key is needed.
        /// </summary>
        public BilledAssignmentSetButtonAssoc()
        {
            SetButtonGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _SetButtonGUID;
        [Column("SetButtonGUID")]
        public System.Guid SetButtonGUID
        {
            get { return _SetButtonGUID; }
            set { _SetButtonGUID = value; MarkColumnModified("SetButtonGUID"); }
        }
    }
}

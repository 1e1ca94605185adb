/*
 * Maps a BilledAssignmentCellPhoneAssoc row that pairs a billed assignment GUID with a cell phone
 * GUID. The cell phone GUID is the declared primary key, so the mapping identifies a row by the
 * phone alone.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentCellPhoneAssoc")]
    [PrimaryKey("CellPhoneGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentCellPhoneAssoc : CairsDBRecord<BilledAssignmentCellPhoneAssoc>
    {
        public BilledAssignmentCellPhoneAssoc()
        {
            // Only CellPhoneGUID is generated. BilledAssignmentGUID stays unset until the caller
            // assigns it.
            CellPhoneGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _CellPhoneGUID;
        [Column("CellPhoneGUID")]
        public System.Guid CellPhoneGUID
        {
            get { return _CellPhoneGUID; }
            set { _CellPhoneGUID = value; MarkColumnModified("CellPhoneGUID"); }
        }
    }
}

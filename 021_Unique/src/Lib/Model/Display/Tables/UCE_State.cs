/*
 * Holds one row of UCE_State, which is keyed by SwitchGUID rather than a GUID column, with a
 * last-updated time, a byte status and an optional last-collected time.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UCE_State")]
    [PrimaryKey("SwitchGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UCE_State : CairsDBRecord<UCE_State>
    {
        public UCE_State()
        {
            // The constructor fills the key with a fresh value; to address an existing row, assign
            // its key afterwards, which replaces the generated one.
            SwitchGUID = Guid.NewGuid();
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private System.DateTime _Last_Updated;
        [Column("Last_Updated")]
        public System.DateTime Last_Updated
        {
            get { return _Last_Updated; }
            set { _Last_Updated = value; MarkColumnModified("Last_Updated"); }
        }

        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        /// <summary>
        /// Last_Collected is nullable, unlike Last_Updated, so a new object has it null while
        /// Last_Updated is DateTime.MinValue.
        /// </summary>
        private System.DateTime? _Last_Collected;
        [Column("Last_Collected")]
        public System.DateTime? Last_Collected
        {
            get { return _Last_Collected; }
            set { _Last_Collected = value; MarkColumnModified("Last_Collected"); }
        }
    }
}

/*
 * Maps a row of BilledAssignmentSetMainAssoc through NPoco, pairing a BilledAssignmentGUID with a
 * SetMainGUID. SetMainGUID is the declared primary key, and the database does not generate it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentSetMainAssoc")]
    [PrimaryKey("SetMainGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentSetMainAssoc : CairsDBRecord<BilledAssignmentSetMainAssoc>
    {
        /// <summary>
        /// Setting SetMainGUID to Guid.NewGuid() gives each new instance a unique key and marks
        /// that column modified. BilledAssignmentGUID is left at Guid.Empty until a caller or a
        /// load assigns it.
        /// </summary>
        public BilledAssignmentSetMainAssoc()
        {
            SetMainGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _SetMainGUID;
        [Column("SetMainGUID")]
        public System.Guid SetMainGUID
        {
            get { return _SetMainGUID; }
            set { _SetMainGUID = value; MarkColumnModified("SetMainGUID"); }
        }
    }
}

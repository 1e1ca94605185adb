/*
 * Maps a row of BilledAssignmentStandardSetDeviceAssoc through NPoco with two Guid columns.
 * BilledAssignmentGUID is the declared primary key and is not incremented by the database;
 * StandardSetGUID is the other column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentStandardSetDeviceAssoc")]
    [PrimaryKey("BilledAssignmentGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentStandardSetDeviceAssoc : CairsDBRecord<BilledAssignmentStandardSetDeviceAssoc>
    {
        /// <summary>
        /// Only the key is generated here. BilledAssignmentGUID gets a new value that is marked
        /// modified, and StandardSetGUID stays Guid.Empty until it is assigned.
        /// </summary>
        public BilledAssignmentStandardSetDeviceAssoc()
        {
            BilledAssignmentGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _StandardSetGUID;
        [Column("StandardSetGUID")]
        public System.Guid StandardSetGUID
        {
            get { return _StandardSetGUID; }
            set { _StandardSetGUID = value; MarkColumnModified("StandardSetGUID"); }
        }
    }
}

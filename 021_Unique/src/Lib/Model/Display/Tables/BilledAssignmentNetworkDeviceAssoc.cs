/*
 * Maps a row of BilledAssignmentNetworkDeviceAssoc through NPoco with two Guid columns. Here
 * BilledAssignmentGUID, not NetworkDeviceGUID, is the declared primary key, and the database does
 * not generate it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentNetworkDeviceAssoc")]
    [PrimaryKey("BilledAssignmentGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentNetworkDeviceAssoc : CairsDBRecord<BilledAssignmentNetworkDeviceAssoc>
    {
        /// <summary>
        /// The constructor generates the key, so a new instance has a fresh BilledAssignmentGUID
        /// already marked modified. NetworkDeviceGUID remains Guid.Empty until a caller sets it.
        /// </summary>
        public BilledAssignmentNetworkDeviceAssoc()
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

        private System.Guid _NetworkDeviceGUID;
        [Column("NetworkDeviceGUID")]
        public System.Guid NetworkDeviceGUID
        {
            get { return _NetworkDeviceGUID; }
            set { _NetworkDeviceGUID = value; MarkColumnModified("NetworkDeviceGUID"); }
        }
    }
}

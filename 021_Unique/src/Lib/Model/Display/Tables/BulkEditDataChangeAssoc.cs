/*
 * Maps rows of BulkEditDataChangeAssoc, which link a bulk edit GUID to a system data change GUID,
 * with the bulk edit GUID serving as the key.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BulkEditDataChangeAssoc")]
    [PrimaryKey("SystemBulkEditGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkEditDataChangeAssoc : CairsDBRecord<BulkEditDataChangeAssoc>
    {
        /// <summary>
        /// Each new instance gets a fresh SystemBulkEditGUID, marked modified through its setter;
        /// to link to an existing bulk edit, assign that edit's GUID after construction.
        /// </summary>
        public BulkEditDataChangeAssoc()
        {
            SystemBulkEditGUID = Guid.NewGuid();
        }

        private System.Guid _SystemBulkEditGUID;
        [Column("SystemBulkEditGUID")]
        public System.Guid SystemBulkEditGUID
        {
            get { return _SystemBulkEditGUID; }
            set { _SystemBulkEditGUID = value; MarkColumnModified("SystemBulkEditGUID"); }
        }

        private System.Guid _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }
    }
}

/*
 * Maps one row of the RecordTracking table to an NPoco record. Its GUID key is made by the
 * constructor rather than the database, and each setter passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("RecordTracking")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class RecordTracking : CairsDBRecord<RecordTracking>
    {
        public RecordTracking()
        {
            // Assigned through the property, so the new key is marked modified as well.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private byte _RepairType;
        [Column("RepairType")]
        public byte RepairType
        {
            get { return _RepairType; }
            set { _RepairType = value; MarkColumnModified("RepairType"); }
        }
    }
}

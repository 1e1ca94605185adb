/*
 * Maps a row of StandardSetToSetMainAssoc that links a StandardSetGUID to a SetMainGUID under its
 * own GUID key; every setter passes its column name to MarkColumnModified in the CairsDBRecord
 * base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardSetToSetMainAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardSetToSetMainAssoc : CairsDBRecord<StandardSetToSetMainAssoc>
    {
        public StandardSetToSetMainAssoc()
        {
            // AutoIncrement is false, so the key is set here rather than by the database; going
            // through the setter also marks GUID as modified.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _StandardSetGUID;
        [Column("StandardSetGUID")]
        public System.Guid StandardSetGUID
        {
            get { return _StandardSetGUID; }
            set { _StandardSetGUID = value; MarkColumnModified("StandardSetGUID"); }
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

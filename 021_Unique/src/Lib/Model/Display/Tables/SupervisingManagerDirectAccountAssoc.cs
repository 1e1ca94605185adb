/*
 * Represents one row of SupervisingManagerDirectAccountAssoc, linking one supervising manager key
 * to one account key. The link has its own GUID key, which the constructor generates. Each setter
 * writes the field, then names its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SupervisingManagerDirectAccountAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SupervisingManagerDirectAccountAssoc : CairsDBRecord<SupervisingManagerDirectAccountAssoc>
    {
        public SupervisingManagerDirectAccountAssoc()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Both link keys are plain non-nullable Guid values with no lookup in this class, so a
        /// link is only as valid as the keys assigned to it.
        /// </summary>
        private System.Guid _SupervisingManagerGUID;
        [Column("SupervisingManagerGUID")]
        public System.Guid SupervisingManagerGUID
        {
            get { return _SupervisingManagerGUID; }
            set { _SupervisingManagerGUID = value; MarkColumnModified("SupervisingManagerGUID"); }
        }

        private System.Guid _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }
    }
}

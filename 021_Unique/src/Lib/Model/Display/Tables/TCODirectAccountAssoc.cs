/*
 * Maps a TCODirectAccountAssoc row that links a TCO GUID to an account GUID under its own
 * generated GUID key. Because that pair is not the key, nothing here prevents the same link from
 * being stored twice.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCODirectAccountAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TCODirectAccountAssoc : CairsDBRecord<TCODirectAccountAssoc>
    {
        public TCODirectAccountAssoc()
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

        private System.Guid _TCOGUID;
        [Column("TCOGUID")]
        public System.Guid TCOGUID
        {
            get { return _TCOGUID; }
            set { _TCOGUID = value; MarkColumnModified("TCOGUID"); }
        }

        /// <summary>
        /// This is non-nullable, unlike AccountGUID in TCOAssociationDetail, so it can never be
        /// null; an unset value is Guid.Empty.
        /// </summary>
        private System.Guid _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }
    }
}

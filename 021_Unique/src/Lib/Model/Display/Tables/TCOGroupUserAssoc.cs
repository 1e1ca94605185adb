/*
 * Maps a TCOGroupUserAssoc row that links a TCO GUID to a user GUID under its own generated GUID
 * key. Because that pair is not the key, nothing here prevents the same user from being linked
 * twice.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("TCOGroupUserAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class TCOGroupUserAssoc : CairsDBRecord<TCOGroupUserAssoc>
    {
        public TCOGroupUserAssoc()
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
        /// This is a non-nullable Guid, so an unset user link is Guid.Empty.
        /// </summary>
        private System.Guid _UserGUID;
        [Column("UserGUID")]
        public System.Guid UserGUID
        {
            get { return _UserGUID; }
            set { _UserGUID = value; MarkColumnModified("UserGUID"); }
        }
    }
}

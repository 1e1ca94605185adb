/*
 * Maps one row of the OrgTCOAssoc table, linking one organization Guid to one TCO Guid under its
 * own generated GUID key. Because the key is a separate column, the same OrgGUID and TCOGUID pair
 * can appear in more than one record.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("OrgTCOAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class OrgTCOAssoc : CairsDBRecord<OrgTCOAssoc>
    {
        /// <summary>
        /// The GUID is assigned through the setter, so it is passed to MarkColumnModified from
        /// construction on.
        /// </summary>
        public OrgTCOAssoc()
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

        private System.Guid _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }

        private System.Guid _TCOGUID;
        [Column("TCOGUID")]
        public System.Guid TCOGUID
        {
            get { return _TCOGUID; }
            set { _TCOGUID = value; MarkColumnModified("TCOGUID"); }
        }
    }
}

/*
 * Links one ConnectionGroupGUID to one SiteGUID as a row of ConnectionGroupSiteAssoc, keyed by a
 * GUID created in the constructor. Each setter stores the value and then reports its column name
 * to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("ConnectionGroupSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class ConnectionGroupSiteAssoc : CairsDBRecord<ConnectionGroupSiteAssoc>
    {
        public ConnectionGroupSiteAssoc()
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
        /// Both link columns are non-nullable Guids, so an unset link holds the default Guid rather
        /// than null.
        /// </summary>
        private System.Guid _ConnectionGroupGUID;
        [Column("ConnectionGroupGUID")]
        public System.Guid ConnectionGroupGUID
        {
            get { return _ConnectionGroupGUID; }
            set { _ConnectionGroupGUID = value; MarkColumnModified("ConnectionGroupGUID"); }
        }

        private System.Guid _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }
    }
}

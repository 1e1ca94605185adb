/*
 * Maps a Template411_SiteAssoc row that links an Interface411GUID value to a SiteGUID value under
 * its own GUID key, created by the constructor; setters report each column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("Template411_SiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class Template411_SiteAssoc : CairsDBRecord<Template411_SiteAssoc>
    {
        public Template411_SiteAssoc()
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
        /// Both link values are non-nullable Guids, so an unassigned one reads Guid.Empty, and
        /// nothing in this class blocks the same pair appearing in several rows.
        /// </summary>
        private System.Guid _Interface411GUID;
        [Column("Interface411GUID")]
        public System.Guid Interface411GUID
        {
            get { return _Interface411GUID; }
            set { _Interface411GUID = value; MarkColumnModified("Interface411GUID"); }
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

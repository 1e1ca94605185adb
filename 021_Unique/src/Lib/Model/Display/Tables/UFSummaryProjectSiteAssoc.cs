/*
 * Links one UFSummaryProject row to one site through a record keyed by its own self-generated
 * GUID. The constructor assigns a fresh Guid through the setter. UFSummaryProjectGUID and SiteGUID
 * are non-nullable and left unset, so callers must assign both explicitly.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UFSummaryProjectSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class UFSummaryProjectSiteAssoc : CairsDBRecord<UFSummaryProjectSiteAssoc>
    {
        public UFSummaryProjectSiteAssoc()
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
        /// Holds a value of the same type as UFSummaryProject.GUID, and because it is non-nullable,
        /// an association record can never hold null here.
        /// </summary>
        private System.Guid _UFSummaryProjectGUID;
        [Column("UFSummaryProjectGUID")]
        public System.Guid UFSummaryProjectGUID
        {
            get { return _UFSummaryProjectGUID; }
            set { _UFSummaryProjectGUID = value; MarkColumnModified("UFSummaryProjectGUID"); }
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

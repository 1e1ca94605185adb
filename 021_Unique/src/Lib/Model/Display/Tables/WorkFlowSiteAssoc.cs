/*
 * Maps a WorkFlowSiteAssoc row that pairs a WorkFlowGUID with a SiteGUID under its own generated
 * GUID key. The key is that GUID and not the pair, so the mapping does nothing to stop the same
 * workflow and site being stored twice.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("WorkFlowSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkFlowSiteAssoc : CairsDBRecord<WorkFlowSiteAssoc>
    {
        public WorkFlowSiteAssoc()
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
        /// Both link columns are non-nullable Guids, so a row cannot leave either side as null.
        /// </summary>
        private System.Guid _WorkFlowGUID;
        [Column("WorkFlowGUID")]
        public System.Guid WorkFlowGUID
        {
            get { return _WorkFlowGUID; }
            set { _WorkFlowGUID = value; MarkColumnModified("WorkFlowGUID"); }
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

/*
 * Represents one row of SupervisingManagerSiteAssoc, linking one supervising manager key to one
 * site key. It has the same shape as the customer code, account and organization link records: a
 * generated GUID key plus two foreign keys, each with a setter that reports its column to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SupervisingManagerSiteAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SupervisingManagerSiteAssoc : CairsDBRecord<SupervisingManagerSiteAssoc>
    {
        /// <summary>
        /// Assigning through the property means even a freshly built link already has GUID reported
        /// as modified.
        /// </summary>
        public SupervisingManagerSiteAssoc()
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

        private System.Guid _SupervisingManagerGUID;
        [Column("SupervisingManagerGUID")]
        public System.Guid SupervisingManagerGUID
        {
            get { return _SupervisingManagerGUID; }
            set { _SupervisingManagerGUID = value; MarkColumnModified("SupervisingManagerGUID"); }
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

/*
 * Represents one row of SupervisingManagerOrgAssoc, linking one supervising manager key to one
 * organization key under a separate GUID primary key. Each setter stores the value and then
 * reports its column to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("SupervisingManagerOrgAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class SupervisingManagerOrgAssoc : CairsDBRecord<SupervisingManagerOrgAssoc>
    {
        /// <summary>
        /// Generating the key at construction lets a new link be inserted without a
        /// database-assigned key, since AutoIncrement is off.
        /// </summary>
        public SupervisingManagerOrgAssoc()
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

        private System.Guid _OrgGUID;
        [Column("OrgGUID")]
        public System.Guid OrgGUID
        {
            get { return _OrgGUID; }
            set { _OrgGUID = value; MarkColumnModified("OrgGUID"); }
        }
    }
}

/*
 * Maps a row of BilledAssignmentOrgAssoc through NPoco. OrganizationGUID is the primary key and
 * BilledAssignmentGUID is the second column.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentOrgAssoc")]
    [PrimaryKey("OrganizationGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentOrgAssoc : CairsDBRecord<BilledAssignmentOrgAssoc>
    {
        /// <summary>
        /// With AutoIncrement off, the key has to come from code, so each instance creates a new
        /// OrganizationGUID and marks it modified through its setter. Callers that need a specific
        /// key must overwrite it after construction.
        /// </summary>
        public BilledAssignmentOrgAssoc()
        {
            OrganizationGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }
    }
}

/*
 * Maps a row of BilledAssignmentPublicOrganizationAssoc through NPoco, pairing
 * BilledAssignmentGUID with PublicOrganizationGUID. PublicOrganizationGUID is declared as a
 * primary key that the database does not generate.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BilledAssignmentPublicOrganizationAssoc")]
    [PrimaryKey("PublicOrganizationGUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssignmentPublicOrganizationAssoc : CairsDBRecord<BilledAssignmentPublicOrganizationAssoc>
    {
        /// <summary>
        /// Each instance starts with a new PublicOrganizationGUID set through the property, so that
        /// column is marked modified even if the caller never touches it. BilledAssignmentGUID
        /// starts as Guid.Empty.
        /// </summary>
        public BilledAssignmentPublicOrganizationAssoc()
        {
            PublicOrganizationGUID = Guid.NewGuid();
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _PublicOrganizationGUID;
        [Column("PublicOrganizationGUID")]
        public System.Guid PublicOrganizationGUID
        {
            get { return _PublicOrganizationGUID; }
            set { _PublicOrganizationGUID = value; MarkColumnModified("PublicOrganizationGUID"); }
        }
    }
}

/*
 * Maps one row of the BilledAssnOrganizationDrop table to an object holding a GUID, an
 * organization string and a BilledAssignmentGUID. Each setter stores the value and then passes the
 * column's name to MarkColumnModified from the CairsDBRecord base.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey attribute is declared, so no key column is named for this table.
    /// </summary>
    [Serializable]
    [TableName("BilledAssnOrganizationDrop")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledAssnOrganizationDrop : CairsDBRecord<BilledAssnOrganizationDrop>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Organization;
        [Column("Organization")]
        public string Organization
        {
            get { return _Organization; }
            set { _Organization = value; MarkColumnModified("Organization"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }
    }
}

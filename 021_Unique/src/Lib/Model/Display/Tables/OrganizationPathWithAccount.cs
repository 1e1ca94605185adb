/*
 * Maps rows of the OrganizationPathWithAccounts table, each carrying an organization's GUID, name,
 * path, code and abbreviation together with an account number, a TCO string, an optional
 * billing-account Guid and an inactive flag. No primary key is declared, and every setter passes
 * its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The mapped name is plural while the class name is singular; only this attribute decides
    /// which table is used, so renaming the class does not change the mapping.
    /// </summary>
    [Serializable]
    [TableName("OrganizationPathWithAccounts")]
    [ExplicitColumns]
    [DisplayModel]
    public class OrganizationPathWithAccount : CairsDBRecord<OrganizationPathWithAccount>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        /// <summary>
        /// TCO is a string here, while OrgTCOAssoc stores its TCO link as a Guid, so values from
        /// the two cannot be compared without a conversion or a lookup.
        /// </summary>
        private string _TCO;
        [Column("TCO")]
        public string TCO
        {
            get { return _TCO; }
            set { _TCO = value; MarkColumnModified("TCO"); }
        }

        private string _Organization_Code;
        [Column("Organization_Code")]
        public string Organization_Code
        {
            get { return _Organization_Code; }
            set { _Organization_Code = value; MarkColumnModified("Organization_Code"); }
        }

        private string _Organization_Abbreviation;
        [Column("Organization_Abbreviation")]
        public string Organization_Abbreviation
        {
            get { return _Organization_Abbreviation; }
            set { _Organization_Abbreviation = value; MarkColumnModified("Organization_Abbreviation"); }
        }

        /// <summary>
        /// Nullable, so rows without a billing account hold null; OrganizationAccountDropdownView
        /// holds the same column as a non-nullable Guid.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private bool _Inactive;
        [Column("Inactive")]
        public bool Inactive
        {
            get { return _Inactive; }
            set { _Inactive = value; MarkColumnModified("Inactive"); }
        }
    }
}

/*
 * Maps one row of the OrganizationPathWithAccounts view, holding an organization's GUID, name,
 * path, account number, codes, billing account GUID and inactive flag, for both the project's
 * reflection mapper and NPoco. Its columns match OrganizationAccountDropdownView apart from the
 * extra TCO column and a nullable BillingAccountGUID.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationPathWithAccounts
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationPathWithAccounts")]
    [TableName("OrganizationPathWithAccounts")]
    [ExplicitColumns]
    public class DTOBasic : Unique.CoreBase.DTO.IDTOBase, Unique.CoreBase.DTO.GUIDField
    {
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        [Column("GUID")]
        public System.Guid GUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Name")]
        [Column("Organization_Name")]
        public string OrganizationName
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Path")]
        [Column("Organization_Path")]
        public string OrganizationPath
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number")]
        [Column("Account_Number")]
        public string AccountNumber
        {
            get;
            set;
        }

        /// <summary>
        /// Maps the column named TCO; the property, the column and the SchemaDef constant all use
        /// that exact spelling.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("TCO")]
        [Column("TCO")]
        public string TCO
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Code")]
        [Column("Organization_Code")]
        public string OrganizationCode
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Abbreviation")]
        [Column("Organization_Abbreviation")]
        public string OrganizationAbbreviation
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable Guid, so a row whose billing account column is NULL maps to null here rather
        /// than to Guid.Empty.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public Nullable<System.Guid> BillingAccountGUID
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Inactive")]
        [Column("Inactive")]
        public bool Inactive
        {
            get;
            set;
        }

        /// <summary>
        /// Shallow MemberwiseClone copy; every member is a value type or immutable string, so
        /// changing the copy leaves the original as it was.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

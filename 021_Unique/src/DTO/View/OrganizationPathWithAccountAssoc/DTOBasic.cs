/*
 * Maps one row of the OrganizationPathWithAccountAssoc view, holding organization identity, path,
 * codes, account number, level, sort position, five numbered misc columns and two flags, for both
 * the project's reflection mapper and NPoco. Each property carries a pair of attributes naming the
 * same column, and ExplicitColumns limits NPoco to properties that carry Column. The GUID and both
 * flags are non-nullable value types, while SortPosition is the only nullable value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationPathWithAccountAssoc
{
    /// <summary>
    /// Implements GUIDField alongside IDTOBase, as the other views in these files with a
    /// non-nullable GUID column do.
    /// </summary>
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationPathWithAccountAssoc")]
    [TableName("OrganizationPathWithAccountAssoc")]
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

        /// <summary>
        /// Abbreviation and Code map columns named without the Organization_ prefix, unlike the
        /// Organization_Code and Organization_Abbreviation columns of the other path views; the
        /// property names follow the column names.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Abbreviation")]
        [Column("Abbreviation")]
        public string Abbreviation
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Code")]
        [Column("Code")]
        public string Code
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

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Telephone_Control_Officer_Group")]
        [Column("Telephone_Control_Officer_Group")]
        public string TelephoneControlOfficerGroup
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Organization_Level")]
        [Column("Organization_Level")]
        public string OrganizationLevel
        {
            get;
            set;
        }

        /// <summary>
        /// Nullable int, so rows without a sort position surface as null rather than 0.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Sort_Position")]
        [Column("Sort_Position")]
        public Nullable<int> SortPosition
        {
            get;
            set;
        }

        /// <summary>
        /// First of five numbered string columns, Org_Misc_1 through Org_Misc_5, each mapped by its
        /// exact underscored name.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_1")]
        [Column("Org_Misc_1")]
        public string OrgMisc1
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_2")]
        [Column("Org_Misc_2")]
        public string OrgMisc2
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_3")]
        [Column("Org_Misc_3")]
        public string OrgMisc3
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_4")]
        [Column("Org_Misc_4")]
        public string OrgMisc4
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Org_Misc_5")]
        [Column("Org_Misc_5")]
        public string OrgMisc5
        {
            get;
            set;
        }

        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Billing_Rollup")]
        [Column("Billing_Rollup")]
        public bool BillingRollup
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
        /// Shallow copy via MemberwiseClone; the nullable int and all other members are value types
        /// or immutable strings, so the clone is independent of the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

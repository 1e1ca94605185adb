/*
 * Maps one row of the OrganizationAccountDropdownView view onto a plain object for two mappers at
 * once: the project's own reflection attributes and NPoco's TableName and Column attributes name
 * the same view and columns. With ExplicitColumns, NPoco maps only properties carrying Column, so
 * a new property needs both attributes, matching the SchemaDef constant, to be read.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.DTO.View.OrganizationAccountDropdownView
{
    [System.Serializable]
    [Unique.Utilities.DTO.Reflection.TableOrViewAttribute("OrganizationAccountDropdownView")]
    [TableName("OrganizationAccountDropdownView")]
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
        /// A non-nullable Guid here, while the OrganizationPathWithAccounts view types its
        /// BillingAccountGUID column as nullable.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID")]
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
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
        /// Produces a shallow copy with MemberwiseClone; all properties are Guid, bool or immutable
        /// string values, so edits to the copy never show in the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }
}

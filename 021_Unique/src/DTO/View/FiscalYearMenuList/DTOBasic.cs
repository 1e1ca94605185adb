/*
 * Represents one row of the FiscalYearMenuList view: a fiscal year's GUID, name, start and end
 * dates, default account, and two counts. It implements IDTOBase and GUIDField. Every property is
 * bound to its column by one attribute for the reflection helpers and one for NPoco, both carrying
 * the same name. TotalAccounts and TotalBillingPeriods are int?, so they can hold null as a value
 * distinct from zero.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FiscalYearMenuList
{ 
    /// <summary>
    /// TableOrView and TableName both name the same view. The view name also appears in SchemaDef
    /// and SchemaName in this namespace, so a rename has to change all of them together.
    /// </summary>
    [TableOrView("FiscalYearMenuList")]
    [TableName("FiscalYearMenuList")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField {


        ///<summary>
        /// GUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        /// FiscalYearName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year_Name"), Unique.Lib.NPoco.Column("Fiscal_Year_Name")]
        public string FiscalYearName { get; set; }

        ///<summary>
        /// FiscalYearStartDate
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year_Start_Date"), Unique.Lib.NPoco.Column("Fiscal_Year_Start_Date")]
        public DateTime FiscalYearStartDate { get; set; }

        ///<summary>
        /// FiscalYearEndDate
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year_End_Date"), Unique.Lib.NPoco.Column("Fiscal_Year_End_Date")]
        public DateTime FiscalYearEndDate { get; set; }

        ///<summary>
        /// DefaultAccount
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Default_Account"), Unique.Lib.NPoco.Column("Default_Account")]
        public string DefaultAccount { get; set; }

        ///<summary>
        /// TotalAccounts
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Accounts"), Unique.Lib.NPoco.Column("Total_Accounts")]
        public int? TotalAccounts { get; set; }

        ///<summary>
        /// TotalBillingPeriods
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Billing_Periods"), Unique.Lib.NPoco.Column("Total_Billing_Periods")]
        public int? TotalBillingPeriods { get; set; }

        /// <summary>
        /// For auto mapper
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Shallow copy: the Guid, DateTime and int? values are copied, and the strings are
            // shared but immutable, so editing the copy leaves this instance unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }
}

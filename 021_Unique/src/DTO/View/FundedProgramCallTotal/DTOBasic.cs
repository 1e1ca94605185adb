/*
 * Represents one row of the FundedProgramCallTotal view. It combines a vendor name, account number
 * and billing account GUID with pending account charges in two forms, and the funds center, fund,
 * functional area, funded program and additional fund information. It also holds the available
 * allotment, pending funded program charges and a remaining balance. It implements IDTOBase and
 * GUIDField, and each of the fourteen properties names its column twice, once for the reflection
 * helpers and once for NPoco.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FundedProgramCallTotal
{ 
    /// <summary>
    /// Both attributes name FundedProgramCallTotal, the same string SchemaName.TableOrViewName
    /// returns. AvailableAllotment is a plain decimal while the other money properties are
    /// decimal?. A new instance starts it at 0, and assigning a decimal? value to it, such as the
    /// nullable AvailableAllotment of FundedProgramByAccount.DTOBasic, needs an explicit conversion
    /// or a null check.
    /// </summary>
    [TableOrView("FundedProgramCallTotal")]
    [TableName("FundedProgramCallTotal")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField {


        ///<summary>
        /// GUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        /// VendorName
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Vendor_Name"), Unique.Lib.NPoco.Column("Vendor_Name")]
        public string VendorName { get; set; }

        ///<summary>
        /// AccountNumber
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number"), Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

        ///<summary>
        /// BillingAccountGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID"), Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }

        ///<summary>
        /// PendingAccountCharges
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Account_Charges"), Unique.Lib.NPoco.Column("Pending_Account_Charges")]
        public decimal? PendingAccountCharges { get; set; }

        ///<summary>
        /// PendingAccountForeignCurrencyCharges
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Account_Foreign_Currency_Charges"), Unique.Lib.NPoco.Column("Pending_Account_Foreign_Currency_Charges")]
        public decimal? PendingAccountForeignCurrencyCharges { get; set; }

        ///<summary>
        /// FundsCenter
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Funds_Center"), Unique.Lib.NPoco.Column("Funds_Center")]
        public string FundsCenter { get; set; }

        ///<summary>
        /// Fund
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fund"), Unique.Lib.NPoco.Column("Fund")]
        public string Fund { get; set; }

        ///<summary>
        /// FunctionalArea
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Functional_Area"), Unique.Lib.NPoco.Column("Functional_Area")]
        public string FunctionalArea { get; set; }

        ///<summary>
        /// FundedProgram
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Funded_Program"), Unique.Lib.NPoco.Column("Funded_Program")]
        public string FundedProgram { get; set; }

        ///<summary>
        /// AdditionalFundInformation
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Additional_Fund_Information"), Unique.Lib.NPoco.Column("Additional_Fund_Information")]
        public string AdditionalFundInformation { get; set; }

        ///<summary>
        /// AvailableAllotment
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Available_Allotment"), Unique.Lib.NPoco.Column("Available_Allotment")]
        public decimal AvailableAllotment { get; set; }

        ///<summary>
        /// PendingFundedProgramCharges
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Pending_Funded_Program_Charges"), Unique.Lib.NPoco.Column("Pending_Funded_Program_Charges")]
        public decimal? PendingFundedProgramCharges { get; set; }

        ///<summary>
        /// RemainingBalance
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Remaining_Balance"), Unique.Lib.NPoco.Column("Remaining_Balance")]
        public decimal? RemainingBalance { get; set; }

        /// <summary>
        /// For auto mapper
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // MemberwiseClone copies each decimal, decimal? and Guid value and shares the
            // immutable strings, giving a copy whose property edits never reach the original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}

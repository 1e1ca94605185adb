/*
 * Represents one row of the FundedProgramByAccount view: a funded program with its allotment,
 * available allotment and funding update date, alongside an account number, funds center, fund,
 * functional area and two information strings. It implements IDTOBase and GUIDField. Every
 * property is mapped to its column by a reflection attribute and an NPoco attribute carrying the
 * same column name. Allotment, AvailableAllotment and FundingUpdatedDate are nullable, so a row
 * can carry no value for them, which is distinct from zero or a default date.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FundedProgramByAccount
{ 
    /// <summary>
    /// The two class attributes name the same view. Under NPoco's ExplicitColumns rule only
    /// properties with a Column attribute are mapped, so a new property needs its attributes to be
    /// read or written.
    /// </summary>
    [TableOrView("FundedProgramByAccount")]
    [TableName("FundedProgramByAccount")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase, GUIDField {


        ///<summary>
        /// GUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID"), Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        ///<summary>
        /// FundedProgram
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Funded_Program"), Unique.Lib.NPoco.Column("Funded_Program")]
        public string FundedProgram { get; set; }

        ///<summary>
        /// Allotment
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Allotment"), Unique.Lib.NPoco.Column("Allotment")]
        public decimal? Allotment { get; set; }

        ///<summary>
        /// AvailableAllotment
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Available_Allotment"), Unique.Lib.NPoco.Column("Available_Allotment")]
        public decimal? AvailableAllotment { get; set; }

        ///<summary>
        /// FundingUpdatedDate
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Funding_Updated_Date"), Unique.Lib.NPoco.Column("Funding_Updated_Date")]
        public DateTime? FundingUpdatedDate { get; set; }

        ///<summary>
        /// AccountNumber
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Account_Number"), Unique.Lib.NPoco.Column("Account_Number")]
        public string AccountNumber { get; set; }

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
        /// FundStatusInformation
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fund_Status_Information"), Unique.Lib.NPoco.Column("Fund_Status_Information")]
        public string FundStatusInformation { get; set; }

        ///<summary>
        /// AdditionalFundInformation
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Additional_Fund_Information"), Unique.Lib.NPoco.Column("Additional_Fund_Information")]
        public string AdditionalFundInformation { get; set; }

        /// <summary>
        /// For auto mapper
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Shallow copy: decimal?, DateTime? and Guid are value types and strings are
            // immutable, so the copy can be edited without touching the original.
            return (DTOBasic)MemberwiseClone();
        }
    }
}

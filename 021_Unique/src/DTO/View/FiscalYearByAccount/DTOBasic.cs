/*
 * Describes one FiscalYearByAccount row as a serializable object: a billing account GUID and a
 * fiscal year string, each bound to its column by two attributes that name the same column.
 */
using System;
using Unique.Lib.NPoco;
using Unique.CoreBase.DTO;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.FiscalYearByAccount
{ 
    [TableOrView("FiscalYearByAccount")]
    [TableName("FiscalYearByAccount")]
    [ExplicitColumns]
    [Serializable]
    public class DTOBasic : IDTOBase {


        ///<summary>
        /// BillingAccountGUID
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("BillingAccountGUID"), Unique.Lib.NPoco.Column("BillingAccountGUID")]
        public Guid BillingAccountGUID { get; set; }

        ///<summary>
        /// FiscalYear
        ///</summary>
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Fiscal_Year"), Unique.Lib.NPoco.Column("Fiscal_Year")]
        public string FiscalYear { get; set; }

        /// <summary>
        /// For auto mapper
        /// </summary>
        /// <returns>DTOBasic</returns>
        public DTOBasic Copy()
        {
            // Shallow copy; with only a Guid and an immutable string inside, edits to the copy
            // leave the original unchanged.
            return (DTOBasic)MemberwiseClone();
        }
    }
}

/*
 * Holds one row of FundedProgramResolvedTransferSummary: a GUID, a resolution date, and two
 * nullable resolved-cost totals, one for account currency and one for foreign currency. Setters
 * mark each column through MarkColumnModified, and no PrimaryKey attribute is declared.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FundedProgramResolvedTransferSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class FundedProgramResolvedTransferSummary : CairsDBRecord<FundedProgramResolvedTransferSummary>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.DateTime _Resolution_Date;
        [Column("Resolution_Date")]
        public System.DateTime Resolution_Date
        {
            get { return _Resolution_Date; }
            // Resolution_Date is a non-nullable DateTime, so an unset instance carries DateTime's
            // default value rather than null.
            set { _Resolution_Date = value; MarkColumnModified("Resolution_Date"); }
        }

        private decimal? _Total_Account_Resolved_Cost;
        [Column("Total_Account_Resolved_Cost")]
        public decimal? Total_Account_Resolved_Cost
        {
            get { return _Total_Account_Resolved_Cost; }
            // The two totals are independent; neither is converted from the other here, and either
            // may be null.
            set { _Total_Account_Resolved_Cost = value; MarkColumnModified("Total_Account_Resolved_Cost"); }
        }

        private decimal? _Total_Account_Foreign_Currency_Resolved_Cost;
        [Column("Total_Account_Foreign_Currency_Resolved_Cost")]
        public decimal? Total_Account_Foreign_Currency_Resolved_Cost
        {
            get { return _Total_Account_Foreign_Currency_Resolved_Cost; }
            set { _Total_Account_Foreign_Currency_Resolved_Cost = value; MarkColumnModified("Total_Account_Foreign_Currency_Resolved_Cost"); }
        }
    }
}

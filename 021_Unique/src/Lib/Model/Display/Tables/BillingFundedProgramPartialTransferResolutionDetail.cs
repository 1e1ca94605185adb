/*
 * Stores one account-level line of a partial transfer resolution. Each detail points to a
 * resolution header through TransferResolutionMainGUID and names the historical account and funded
 * program twice, once as text and once as a GUID, together with the resolved cost and an optional
 * foreign-currency resolved cost. The constructor creates a new GUID key, and each setter marks
 * its column modified after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingFundedProgramPartialTransferResolutionDetail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramPartialTransferResolutionDetail : CairsDBRecord<BillingFundedProgramPartialTransferResolutionDetail>
    {
        public BillingFundedProgramPartialTransferResolutionDetail()
        {
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The header class shown here, BillingFundedProgramPartialTransferResolutionMain, stores
        /// only a GUID and a Resolution_Date, so a detail's date has to be read through the header
        /// this GUID names.
        /// </summary>
        private System.Guid _TransferResolutionMainGUID;
        [Column("TransferResolutionMainGUID")]
        public System.Guid TransferResolutionMainGUID
        {
            get { return _TransferResolutionMainGUID; }
            set { _TransferResolutionMainGUID = value; MarkColumnModified("TransferResolutionMainGUID"); }
        }

        /// <summary>
        /// The account number text and HistoricalBillingAccountGUID are separate columns with
        /// separate setters; nothing here keeps them consistent, so set both when the historical
        /// account changes.
        /// </summary>
        private string _Historical_Account_Number;
        [Column("Historical_Account_Number")]
        public string Historical_Account_Number
        {
            get { return _Historical_Account_Number; }
            set { _Historical_Account_Number = value; MarkColumnModified("Historical_Account_Number"); }
        }

        private System.Guid _HistoricalBillingAccountGUID;
        [Column("HistoricalBillingAccountGUID")]
        public System.Guid HistoricalBillingAccountGUID
        {
            get { return _HistoricalBillingAccountGUID; }
            set { _HistoricalBillingAccountGUID = value; MarkColumnModified("HistoricalBillingAccountGUID"); }
        }

        /// <summary>
        /// As with the account, the funded program text and HistoricalBillingFundedProgramGUID are
        /// updated independently.
        /// </summary>
        private string _Historical_Funded_Program;
        [Column("Historical_Funded_Program")]
        public string Historical_Funded_Program
        {
            get { return _Historical_Funded_Program; }
            set { _Historical_Funded_Program = value; MarkColumnModified("Historical_Funded_Program"); }
        }

        private System.Guid _HistoricalBillingFundedProgramGUID;
        [Column("HistoricalBillingFundedProgramGUID")]
        public System.Guid HistoricalBillingFundedProgramGUID
        {
            get { return _HistoricalBillingFundedProgramGUID; }
            set { _HistoricalBillingFundedProgramGUID = value; MarkColumnModified("HistoricalBillingFundedProgramGUID"); }
        }

        private decimal _Total_Account_Resolved_Cost;
        [Column("Total_Account_Resolved_Cost")]
        public decimal Total_Account_Resolved_Cost
        {
            get { return _Total_Account_Resolved_Cost; }
            set { _Total_Account_Resolved_Cost = value; MarkColumnModified("Total_Account_Resolved_Cost"); }
        }

        /// <summary>
        /// Null means no foreign-currency amount was recorded for the account, while
        /// Total_Account_Resolved_Cost always has a value and starts at 0.
        /// </summary>
        private decimal? _Total_Account_Foreign_Currency_Resolved_Cost;
        [Column("Total_Account_Foreign_Currency_Resolved_Cost")]
        public decimal? Total_Account_Foreign_Currency_Resolved_Cost
        {
            get { return _Total_Account_Foreign_Currency_Resolved_Cost; }
            set { _Total_Account_Foreign_Currency_Resolved_Cost = value; MarkColumnModified("Total_Account_Foreign_Currency_Resolved_Cost"); }
        }
    }
}

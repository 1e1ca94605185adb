/*
 * Maps one row of the BillingFundedProgramAccountAssoc table to a serializable record that links a
 * funded program GUID to a billing account GUID and carries fund text fields, two decimal
 * allotment amounts and an optional update date. Every property writes its backing field and then
 * passes its own column name to MarkColumnModified from the CairsDBRecord base, so each later
 * assignment is reported per column. The constructor gives each new instance its own GUID key,
 * since the primary key is declared as not auto-incremented and nothing else supplies it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Because of ExplicitColumns, only properties with a Column attribute take part in mapping;
    /// the strings in TableName, PrimaryKey and each Column must match the database names, and each
    /// setter's MarkColumnModified argument must match its own Column name.
    /// </summary>
    [Serializable]
    [TableName("BillingFundedProgramAccountAssoc")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingFundedProgramAccountAssoc : CairsDBRecord<BillingFundedProgramAccountAssoc>
    {
        public BillingFundedProgramAccountAssoc()
        {
            // The constructor assigns through the property rather than the field, so the key
            // column is already marked modified when it returns; overwrite GUID before saving if
            // the row must keep a known key.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _FundedProgramGUID;
        [Column("FundedProgramGUID")]
        public System.Guid FundedProgramGUID
        {
            get { return _FundedProgramGUID; }
            set { _FundedProgramGUID = value; MarkColumnModified("FundedProgramGUID"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private string _Funds_Center;
        [Column("Funds_Center")]
        public string Funds_Center
        {
            get { return _Funds_Center; }
            set { _Funds_Center = value; MarkColumnModified("Funds_Center"); }
        }

        private string _Fund;
        [Column("Fund")]
        public string Fund
        {
            get { return _Fund; }
            set { _Fund = value; MarkColumnModified("Fund"); }
        }

        private string _Functional_Area;
        [Column("Functional_Area")]
        public string Functional_Area
        {
            get { return _Functional_Area; }
            set { _Functional_Area = value; MarkColumnModified("Functional_Area"); }
        }

        private string _Fund_Status_Information;
        [Column("Fund_Status_Information")]
        public string Fund_Status_Information
        {
            get { return _Fund_Status_Information; }
            set { _Fund_Status_Information = value; MarkColumnModified("Fund_Status_Information"); }
        }

        private string _Additional_Fund_Information;
        [Column("Additional_Fund_Information")]
        public string Additional_Fund_Information
        {
            get { return _Additional_Fund_Information; }
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }

        private string _Distribution_FA;
        [Column("Distribution_FA")]
        public string Distribution_FA
        {
            get { return _Distribution_FA; }
            set { _Distribution_FA = value; MarkColumnModified("Distribution_FA"); }
        }

        private decimal _Allotment;
        [Column("Allotment")]
        public decimal Allotment
        {
            get { return _Allotment; }
            set { _Allotment = value; MarkColumnModified("Allotment"); }
        }

        /// <summary>
        /// Allotment and Available_Allotment are independent non-nullable decimals that start at 0;
        /// nothing here keeps Available_Allotment at or below Allotment.
        /// </summary>
        private decimal _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal Available_Allotment
        {
            get { return _Available_Allotment; }
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        /// <summary>
        /// Nullable, so a row can hold no update date; it stays null until assigned.
        /// </summary>
        private System.DateTime? _Funding_Updated_Date;
        [Column("Funding_Updated_Date")]
        public System.DateTime? Funding_Updated_Date
        {
            get { return _Funding_Updated_Date; }
            set { _Funding_Updated_Date = value; MarkColumnModified("Funding_Updated_Date"); }
        }
    }
}

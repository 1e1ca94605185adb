/*
 * Carries one row of FundedProgramByAccount. Its columns hold allotment amounts, a funding update
 * date, an account number and fund coding strings. No PrimaryKey attribute is declared, so GUID is
 * mapped as an ordinary column rather than as the key. Every property follows one pattern: the
 * setter writes the backing field and then calls MarkColumnModified with a literal matching its
 * Column attribute. That is how the base record learns which columns were assigned.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FundedProgramByAccount")]
    [ExplicitColumns]
    [DisplayModel]
    public class FundedProgramByAccount : CairsDBRecord<FundedProgramByAccount>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Funded_Program;
        [Column("Funded_Program")]
        public string Funded_Program
        {
            get { return _Funded_Program; }
            set { _Funded_Program = value; MarkColumnModified("Funded_Program"); }
        }

        private decimal? _Allotment;
        [Column("Allotment")]
        public decimal? Allotment
        {
            // Allotment and Available_Allotment are both nullable and set independently; nothing
            // here derives one from the other or keeps them in step.
            get { return _Allotment; }
            set { _Allotment = value; MarkColumnModified("Allotment"); }
        }

        private decimal? _Available_Allotment;
        [Column("Available_Allotment")]
        public decimal? Available_Allotment
        {
            get { return _Available_Allotment; }
            set { _Available_Allotment = value; MarkColumnModified("Available_Allotment"); }
        }

        private System.DateTime? _Funding_Updated_Date;
        [Column("Funding_Updated_Date")]
        public System.DateTime? Funding_Updated_Date
        {
            // Nullable, so a row with no recorded update is represented as null rather than as a
            // default date.
            get { return _Funding_Updated_Date; }
            set { _Funding_Updated_Date = value; MarkColumnModified("Funding_Updated_Date"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            // Account_Number and the fund coding strings below are free text; the setters do no
            // trimming or format checks.
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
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
            // Assigning any property marks its column, even when the value is the same as before,
            // so code that wants a column left untouched must skip the assignment.
            set { _Additional_Fund_Information = value; MarkColumnModified("Additional_Fund_Information"); }
        }
    }
}

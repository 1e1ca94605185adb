/*
 * Maps one row of the CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear table onto a
 * CairsDBRecord subclass. Each row pairs billed and expected customer codes and account numbers
 * for a fiscal year, with a cost and two date ranges. Each setter stores its value and then passes
 * the column's own name to MarkColumnModified, so the base record is told which columns a caller
 * has assigned. With ExplicitColumns, NPoco maps only members that carry a Column attribute. No
 * PrimaryKey attribute or constructor is declared, so nothing here assigns GUID until a caller or
 * reader sets it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear")]
    [ExplicitColumns]
    [DisplayModel]
    public class CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear : CairsDBRecord<CustomerCodeAccountOutstandingBalanceByNumberAndFiscalYear>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The setter does not compare against the old value, so assigning the same GUID again
            // still reports the column as modified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        private string _Billed_Customer_Code;
        [Column("Billed_Customer_Code")]
        public string Billed_Customer_Code
        {
            get { return _Billed_Customer_Code; }
            set { _Billed_Customer_Code = value; MarkColumnModified("Billed_Customer_Code"); }
        }

        private string _Expected_Customer_Code;
        [Column("Expected_Customer_Code")]
        public string Expected_Customer_Code
        {
            get { return _Expected_Customer_Code; }
            set { _Expected_Customer_Code = value; MarkColumnModified("Expected_Customer_Code"); }
        }

        /// <summary>
        /// Nullable here, unlike the non-nullable CustomerCodeGUID in the association classes, so
        /// null stays distinct from any key value.
        /// </summary>
        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        /// <summary>
        /// Nullable decimal, so null and 0 are different states; arithmetic must check HasValue or
        /// supply a fallback such as Cost ?? 0 before reading the value.
        /// </summary>
        private decimal? _Cost;
        [Column("Cost")]
        public decimal? Cost
        {
            get { return _Cost; }
            set { _Cost = value; MarkColumnModified("Cost"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Number_Start_Date and Number_End_Date form one range, and Account_Start_Date and
        /// Account_End_Date form another; every end is nullable, and the setters check no ordering
        /// between start and end.
        /// </summary>
        private System.DateTime? _Number_Start_Date;
        [Column("Number_Start_Date")]
        public System.DateTime? Number_Start_Date
        {
            get { return _Number_Start_Date; }
            set { _Number_Start_Date = value; MarkColumnModified("Number_Start_Date"); }
        }

        private System.DateTime? _Number_End_Date;
        [Column("Number_End_Date")]
        public System.DateTime? Number_End_Date
        {
            get { return _Number_End_Date; }
            set { _Number_End_Date = value; MarkColumnModified("Number_End_Date"); }
        }

        /// <summary>
        /// Billed_ and Expected_ columns come in pairs (customer code and account number); the
        /// class stores both as given and does no comparison between them.
        /// </summary>
        private string _Billed_Account_Number;
        [Column("Billed_Account_Number")]
        public string Billed_Account_Number
        {
            get { return _Billed_Account_Number; }
            set { _Billed_Account_Number = value; MarkColumnModified("Billed_Account_Number"); }
        }

        private string _Expected_Account_Number;
        [Column("Expected_Account_Number")]
        public string Expected_Account_Number
        {
            get { return _Expected_Account_Number; }
            set { _Expected_Account_Number = value; MarkColumnModified("Expected_Account_Number"); }
        }

        private System.DateTime? _Account_Start_Date;
        [Column("Account_Start_Date")]
        public System.DateTime? Account_Start_Date
        {
            get { return _Account_Start_Date; }
            set { _Account_Start_Date = value; MarkColumnModified("Account_Start_Date"); }
        }

        private System.DateTime? _Account_End_Date;
        [Column("Account_End_Date")]
        public System.DateTime? Account_End_Date
        {
            get { return _Account_End_Date; }
            set { _Account_End_Date = value; MarkColumnModified("Account_End_Date"); }
        }
    }
}

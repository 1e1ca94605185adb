/*
 * Maps a FiscalYearMenuList row with a GUID, a fiscal year name, start and end dates, a default
 * account, and totals for accounts and billing periods. No primary key or constructor is declared,
 * so GUID is Guid.Empty on a new object. Each setter passes its column name to MarkColumnModified
 * after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("FiscalYearMenuList")]
    [ExplicitColumns]
    [DisplayModel]
    public class FiscalYearMenuList : CairsDBRecord<FiscalYearMenuList>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Fiscal_Year_Name;
        [Column("Fiscal_Year_Name")]
        public string Fiscal_Year_Name
        {
            get { return _Fiscal_Year_Name; }
            set { _Fiscal_Year_Name = value; MarkColumnModified("Fiscal_Year_Name"); }
        }

        /// <summary>
        /// Both dates are non-nullable DateTime, so a new object holds DateTime.MinValue in each
        /// until it is loaded or assigned.
        /// </summary>
        private System.DateTime _Fiscal_Year_Start_Date;
        [Column("Fiscal_Year_Start_Date")]
        public System.DateTime Fiscal_Year_Start_Date
        {
            get { return _Fiscal_Year_Start_Date; }
            set { _Fiscal_Year_Start_Date = value; MarkColumnModified("Fiscal_Year_Start_Date"); }
        }

        private System.DateTime _Fiscal_Year_End_Date;
        [Column("Fiscal_Year_End_Date")]
        public System.DateTime Fiscal_Year_End_Date
        {
            get { return _Fiscal_Year_End_Date; }
            set { _Fiscal_Year_End_Date = value; MarkColumnModified("Fiscal_Year_End_Date"); }
        }

        private string _Default_Account;
        [Column("Default_Account")]
        public string Default_Account
        {
            get { return _Default_Account; }
            set { _Default_Account = value; MarkColumnModified("Default_Account"); }
        }

        /// <summary>
        /// The totals are int?, so a stored null stays distinct from a count of 0.
        /// </summary>
        private int? _Total_Accounts;
        [Column("Total_Accounts")]
        public int? Total_Accounts
        {
            get { return _Total_Accounts; }
            set { _Total_Accounts = value; MarkColumnModified("Total_Accounts"); }
        }

        private int? _Total_Billing_Periods;
        [Column("Total_Billing_Periods")]
        public int? Total_Billing_Periods
        {
            get { return _Total_Billing_Periods; }
            set { _Total_Billing_Periods = value; MarkColumnModified("Total_Billing_Periods"); }
        }
    }
}

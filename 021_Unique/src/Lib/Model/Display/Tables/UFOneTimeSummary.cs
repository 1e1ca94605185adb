/*
 * Holds one row of UFOneTimeSummary, with the same thirteen columns as the other summary classes.
 * Here SiteGUID and OrganizationGUID are nullable, Charge is a nullable decimal, and
 * Mission_Funded_Cost is a non-nullable decimal, so it starts at 0 rather than null. There is no
 * PrimaryKey attribute and no constructor; all columns start at their defaults, and each setter
 * reports its column by name after storing the value.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("UFOneTimeSummary")]
    [ExplicitColumns]
    [DisplayModel]
    public class UFOneTimeSummary : CairsDBRecord<UFOneTimeSummary>
    {
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Site_Code;
        [Column("Site_Code")]
        public string Site_Code
        {
            get { return _Site_Code; }
            set { _Site_Code = value; MarkColumnModified("Site_Code"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Org_Abbreviation;
        [Column("Org_Abbreviation")]
        public string Org_Abbreviation
        {
            get { return _Org_Abbreviation; }
            set { _Org_Abbreviation = value; MarkColumnModified("Org_Abbreviation"); }
        }

        /// <summary>
        /// Type_Of_Service_ID is a string, so ids compare as text, e.g. "10" sorts before "9".
        /// </summary>
        private string _Type_Of_Service_ID;
        [Column("Type_Of_Service_ID")]
        public string Type_Of_Service_ID
        {
            get { return _Type_Of_Service_ID; }
            set { _Type_Of_Service_ID = value; MarkColumnModified("Type_Of_Service_ID"); }
        }

        /// <summary>
        /// Charge may be null while Mission_Funded_Cost may not, so Charge.GetValueOrDefault() +
        /// Mission_Funded_Cost gives 10 for a null charge and a cost of 10.
        /// </summary>
        private decimal? _Charge;
        [Column("Charge")]
        public decimal? Charge
        {
            get { return _Charge; }
            set { _Charge = value; MarkColumnModified("Charge"); }
        }

        /// <summary>
        /// Bill_To_Date is a plain DateTime and starts as DateTime.MinValue.
        /// </summary>
        private System.DateTime _Bill_To_Date;
        [Column("Bill_To_Date")]
        public System.DateTime Bill_To_Date
        {
            get { return _Bill_To_Date; }
            set { _Bill_To_Date = value; MarkColumnModified("Bill_To_Date"); }
        }

        /// <summary>
        /// Mission_Funded_Cost is a plain decimal here, so it cannot record an absent value; 0 is
        /// both its default and a possible real amount.
        /// </summary>
        private decimal _Mission_Funded_Cost;
        [Column("Mission_Funded_Cost")]
        public decimal Mission_Funded_Cost
        {
            get { return _Mission_Funded_Cost; }
            set { _Mission_Funded_Cost = value; MarkColumnModified("Mission_Funded_Cost"); }
        }

        /// <summary>
        /// Invoice_Number, Funding_Type and Description are strings that start null, not empty,
        /// until a value is assigned.
        /// </summary>
        private string _Invoice_Number;
        [Column("Invoice_Number")]
        public string Invoice_Number
        {
            get { return _Invoice_Number; }
            set { _Invoice_Number = value; MarkColumnModified("Invoice_Number"); }
        }

        private string _Funding_Type;
        [Column("Funding_Type")]
        public string Funding_Type
        {
            get { return _Funding_Type; }
            set { _Funding_Type = value; MarkColumnModified("Funding_Type"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }
    }
}

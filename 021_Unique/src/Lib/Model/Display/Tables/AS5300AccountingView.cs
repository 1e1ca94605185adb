/*
 * Maps rows of the AS5300AccountingView source onto a record of text columns for directory number,
 * organization, account number, site, switch, domain, type and a first and last name, with two
 * nullable billing dates. Every setter stores the value and adds the column's name to the base
 * record's modified set. A fetch clears that set once the row is filled, so Update on a record
 * that was read writes only the columns assigned afterwards.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AS5300AccountingView")]
    [ExplicitColumns]
    [DisplayModel]
    public class AS5300AccountingView : CairsDBRecord<AS5300AccountingView>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The name passed to MarkColumnModified must equal the [Column] name, because
            // Record.Update hands the modified set to the database update as column names. A
            // mismatch would leave that column out of a partial update.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
            // These dates are nullable, so a row with no billing start holds null here rather than
            // a date. Assigning null still marks the column, and a partial update then writes
            // NULL.
            get { return _Billing_Start_Date; }
            set { _Billing_Start_Date = value; MarkColumnModified("Billing_Start_Date"); }
        }

        private System.DateTime? _Billing_End_Date;
        [Column("Billing_End_Date")]
        public System.DateTime? Billing_End_Date
        {
            get { return _Billing_End_Date; }
            set { _Billing_End_Date = value; MarkColumnModified("Billing_End_Date"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private string _Domain;
        [Column("Domain")]
        public string Domain
        {
            get { return _Domain; }
            set { _Domain = value; MarkColumnModified("Domain"); }
        }

        private string _Type;
        [Column("Type")]
        public string Type
        {
            get { return _Type; }
            set { _Type = value; MarkColumnModified("Type"); }
        }

        private string _First_Name;
        [Column("First_Name")]
        public string First_Name
        {
            get { return _First_Name; }
            set { _First_Name = value; MarkColumnModified("First_Name"); }
        }

        private string _Last_Name;
        [Column("Last_Name")]
        public string Last_Name
        {
            get { return _Last_Name; }
            set { _Last_Name = value; MarkColumnModified("Last_Name"); }
        }
    }
}

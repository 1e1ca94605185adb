/*
 * Maps rows of BillingReportTemplate to objects holding a report's saved settings: name, heading,
 * a selection code, a fiscal year and a pair of billing end dates. It also stores a detail level,
 * several exclusion and separation switches, optional scoping GUIDs and a few byte options. The
 * constructor generates the key. Every setter stores its value and reports the column name to
 * MarkColumnModified without validating it.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("BillingReportTemplate")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BillingReportTemplate : CairsDBRecord<BillingReportTemplate>
    {
        /// <summary>
        /// The GUID key is created on the client because AutoIncrement is false. Going through the
        /// setter marks GUID as modified as soon as the object exists.
        /// </summary>
        public BillingReportTemplate()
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

        private string _Report_Name;
        [Column("Report_Name")]
        public string Report_Name
        {
            get { return _Report_Name; }
            set { _Report_Name = value; MarkColumnModified("Report_Name"); }
        }

        private string _Heading_Text;
        [Column("Heading_Text")]
        public string Heading_Text
        {
            get { return _Heading_Text; }
            set { _Heading_Text = value; MarkColumnModified("Heading_Text"); }
        }

        /// <summary>
        /// Report_Selection is a short, so it ranges from -32768 to 32767, while Report_Detail and
        /// Mission_Funded are bytes. Their setters accept any value of their type.
        /// </summary>
        private short _Report_Selection;
        [Column("Report_Selection")]
        public short Report_Selection
        {
            get { return _Report_Selection; }
            set { _Report_Selection = value; MarkColumnModified("Report_Selection"); }
        }

        /// <summary>
        /// Fiscal_Year is stored as a string, not a number or date, so it is kept exactly as
        /// written.
        /// </summary>
        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// Both range dates are non-nullable, so an unassigned template holds DateTime.MinValue for
        /// each. The class does not check that the start date is earlier than or equal to the end
        /// date.
        /// </summary>
        private System.DateTime _Start_Billing_End_Date;
        [Column("Start_Billing_End_Date")]
        public System.DateTime Start_Billing_End_Date
        {
            get { return _Start_Billing_End_Date; }
            set { _Start_Billing_End_Date = value; MarkColumnModified("Start_Billing_End_Date"); }
        }

        private System.DateTime _End_Billing_End_Date;
        [Column("End_Billing_End_Date")]
        public System.DateTime End_Billing_End_Date
        {
            get { return _End_Billing_End_Date; }
            set { _End_Billing_End_Date = value; MarkColumnModified("End_Billing_End_Date"); }
        }

        private byte _Report_Detail;
        [Column("Report_Detail")]
        public byte Report_Detail
        {
            get { return _Report_Detail; }
            set { _Report_Detail = value; MarkColumnModified("Report_Detail"); }
        }

        /// <summary>
        /// The five switches are plain bools that default to false on a new template.
        /// Exclude_Official and Exclude_Unofficial are independent fields, and nothing here
        /// prevents both being true at once.
        /// </summary>
        private bool _Exclude_Zero_Cost;
        [Column("Exclude_Zero_Cost")]
        public bool Exclude_Zero_Cost
        {
            get { return _Exclude_Zero_Cost; }
            set { _Exclude_Zero_Cost = value; MarkColumnModified("Exclude_Zero_Cost"); }
        }

        private bool _Exclude_Official;
        [Column("Exclude_Official")]
        public bool Exclude_Official
        {
            get { return _Exclude_Official; }
            set { _Exclude_Official = value; MarkColumnModified("Exclude_Official"); }
        }

        private bool _Exclude_Unofficial;
        [Column("Exclude_Unofficial")]
        public bool Exclude_Unofficial
        {
            get { return _Exclude_Unofficial; }
            set { _Exclude_Unofficial = value; MarkColumnModified("Exclude_Unofficial"); }
        }

        private bool _Show_Separate_Call_Types;
        [Column("Show_Separate_Call_Types")]
        public bool Show_Separate_Call_Types
        {
            get { return _Show_Separate_Call_Types; }
            set { _Show_Separate_Call_Types = value; MarkColumnModified("Show_Separate_Call_Types"); }
        }

        private bool _Show_Separate_Vendor_Charges;
        [Column("Show_Separate_Vendor_Charges")]
        public bool Show_Separate_Vendor_Charges
        {
            get { return _Show_Separate_Vendor_Charges; }
            set { _Show_Separate_Vendor_Charges = value; MarkColumnModified("Show_Separate_Vendor_Charges"); }
        }

        /// <summary>
        /// The scoping references are nullable Guids, so null means no value is set for that
        /// column. Each one can be set or cleared independently of the others.
        /// </summary>
        private System.Guid? _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid? BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        private System.Guid? _TCOGuid;
        [Column("TCOGuid")]
        public System.Guid? TCOGuid
        {
            get { return _TCOGuid; }
            set { _TCOGuid = value; MarkColumnModified("TCOGuid"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        /// <summary>
        /// Organization_Limit_Scope is a nullable byte, unlike the non-nullable Mission_Funded
        /// below, so null stays distinct from 0 here.
        /// </summary>
        private byte? _Organization_Limit_Scope;
        [Column("Organization_Limit_Scope")]
        public byte? Organization_Limit_Scope
        {
            get { return _Organization_Limit_Scope; }
            set { _Organization_Limit_Scope = value; MarkColumnModified("Organization_Limit_Scope"); }
        }

        private System.Guid? _AccountCategoryGUID;
        [Column("AccountCategoryGUID")]
        public System.Guid? AccountCategoryGUID
        {
            get { return _AccountCategoryGUID; }
            set { _AccountCategoryGUID = value; MarkColumnModified("AccountCategoryGUID"); }
        }

        /// <summary>
        /// Mission_Funded is a byte rather than a bool, so it can hold any value from 0 to 255, and
        /// it defaults to 0.
        /// </summary>
        private byte _Mission_Funded;
        [Column("Mission_Funded")]
        public byte Mission_Funded
        {
            get { return _Mission_Funded; }
            set { _Mission_Funded = value; MarkColumnModified("Mission_Funded"); }
        }

        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// Portal_Generation_Option is nullable, so a template can leave it unset (null) instead of
        /// carrying 0.
        /// </summary>
        private byte? _Portal_Generation_Option;
        [Column("Portal_Generation_Option")]
        public byte? Portal_Generation_Option
        {
            get { return _Portal_Generation_Option; }
            set { _Portal_Generation_Option = value; MarkColumnModified("Portal_Generation_Option"); }
        }
    }
}

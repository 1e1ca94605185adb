/*
 * Maps one row of WorkOrderComplete into a flat record of work order details, together with site,
 * user, building, switch, organization and subscriber columns, all as plain properties. Every
 * setter stores its value in a backing field and then calls MarkColumnModified with the same name
 * as its Column attribute, so the base record can tell which columns were assigned. The marking
 * happens on every assignment, even when the new value equals the old one. With ExplicitColumns, a
 * property without a Column attribute would not be mapped. No PrimaryKey attribute is declared on
 * this type.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable applies to the private backing fields, since they, not the properties, hold the
    /// column values.
    /// </summary>
    [Serializable]
    [TableName("WorkOrderComplete")]
    [ExplicitColumns]
    [DisplayModel]
    public class WorkOrderComplete : CairsDBRecord<WorkOrderComplete>
    {
        /// <summary>
        /// This column is spelled Guid, and the Column attribute and the MarkColumnModified call
        /// both use that exact casing.
        /// </summary>
        private System.Guid _Guid;
        [Column("Guid")]
        public System.Guid Guid
        {
            get { return _Guid; }
            set { _Guid = value; MarkColumnModified("Guid"); }
        }

        private string _WorkFlowName;
        [Column("WorkFlowName")]
        public string WorkFlowName
        {
            get { return _WorkFlowName; }
            set { _WorkFlowName = value; MarkColumnModified("WorkFlowName"); }
        }

        /// <summary>
        /// SiteCode and SiteName are stored side by side, and this record holds no link between
        /// them beyond sharing a row.
        /// </summary>
        private string _SiteCode;
        [Column("SiteCode")]
        public string SiteCode
        {
            get { return _SiteCode; }
            set { _SiteCode = value; MarkColumnModified("SiteCode"); }
        }

        private string _SiteName;
        [Column("SiteName")]
        public string SiteName
        {
            get { return _SiteName; }
            set { _SiteName = value; MarkColumnModified("SiteName"); }
        }

        /// <summary>
        /// The three user name parts are separate columns, and nothing here combines them into a
        /// display name.
        /// </summary>
        private string _User_FirstName;
        [Column("User_FirstName")]
        public string User_FirstName
        {
            get { return _User_FirstName; }
            set { _User_FirstName = value; MarkColumnModified("User_FirstName"); }
        }

        private string _User_Name;
        [Column("User_Name")]
        public string User_Name
        {
            get { return _User_Name; }
            set { _User_Name = value; MarkColumnModified("User_Name"); }
        }

        private string _User_LastName;
        [Column("User_LastName")]
        public string User_LastName
        {
            get { return _User_LastName; }
            set { _User_LastName = value; MarkColumnModified("User_LastName"); }
        }

        /// <summary>
        /// WorkOrderNumber is a string rather than a number, so ordering compares text: "10" sorts
        /// before "9".
        /// </summary>
        private string _WorkOrderNumber;
        [Column("WorkOrderNumber")]
        public string WorkOrderNumber
        {
            get { return _WorkOrderNumber; }
            set { _WorkOrderNumber = value; MarkColumnModified("WorkOrderNumber"); }
        }

        private string _WorkOrderDesc;
        [Column("WorkOrderDesc")]
        public string WorkOrderDesc
        {
            get { return _WorkOrderDesc; }
            set { _WorkOrderDesc = value; MarkColumnModified("WorkOrderDesc"); }
        }

        /// <summary>
        /// Open_Date and Close_Date may be null. System_OpenDate below is a non-nullable DateTime
        /// that reads as DateTime.MinValue until it is assigned or loaded.
        /// </summary>
        private System.DateTime? _Open_Date;
        [Column("Open_Date")]
        public System.DateTime? Open_Date
        {
            get { return _Open_Date; }
            set { _Open_Date = value; MarkColumnModified("Open_Date"); }
        }

        private System.DateTime? _Close_Date;
        [Column("Close_Date")]
        public System.DateTime? Close_Date
        {
            get { return _Close_Date; }
            set { _Close_Date = value; MarkColumnModified("Close_Date"); }
        }

        private System.DateTime _System_OpenDate;
        [Column("System_OpenDate")]
        public System.DateTime System_OpenDate
        {
            get { return _System_OpenDate; }
            set { _System_OpenDate = value; MarkColumnModified("System_OpenDate"); }
        }

        /// <summary>
        /// System_CloseDate stays nullable, so a record can hold a system open date with no close
        /// date.
        /// </summary>
        private System.DateTime? _System_CloseDate;
        [Column("System_CloseDate")]
        public System.DateTime? System_CloseDate
        {
            get { return _System_CloseDate; }
            set { _System_CloseDate = value; MarkColumnModified("System_CloseDate"); }
        }

        /// <summary>
        /// Current_Status and Current_TimeFrame are raw byte codes from 0 to 255, and this class
        /// exposes them with no conversion or range check.
        /// </summary>
        private byte _Current_Status;
        [Column("Current_Status")]
        public byte Current_Status
        {
            get { return _Current_Status; }
            set { _Current_Status = value; MarkColumnModified("Current_Status"); }
        }

        private byte _Current_TimeFrame;
        [Column("Current_TimeFrame")]
        public byte Current_TimeFrame
        {
            get { return _Current_TimeFrame; }
            set { _Current_TimeFrame = value; MarkColumnModified("Current_TimeFrame"); }
        }

        /// <summary>
        /// Account_Number is kept as a string, so leading zeros and non-digit characters survive
        /// unchanged.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        /// <summary>
        /// Building_DirectoryName is a separate column from Building_Name, and neither is derived
        /// from the other here.
        /// </summary>
        private string _Building_DirectoryName;
        [Column("Building_DirectoryName")]
        public string Building_DirectoryName
        {
            get { return _Building_DirectoryName; }
            set { _Building_DirectoryName = value; MarkColumnModified("Building_DirectoryName"); }
        }

        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        /// <summary>
        /// Org_Name and Org_Code follow the same pattern as the site pair: two plain, independent
        /// string columns.
        /// </summary>
        private string _Org_Name;
        [Column("Org_Name")]
        public string Org_Name
        {
            get { return _Org_Name; }
            set { _Org_Name = value; MarkColumnModified("Org_Name"); }
        }

        private string _Org_Code;
        [Column("Org_Code")]
        public string Org_Code
        {
            get { return _Org_Code; }
            set { _Org_Code = value; MarkColumnModified("Org_Code"); }
        }

        /// <summary>
        /// The Sub_ columns form a second set of person fields, distinct from the User_ columns
        /// above, each with its own setter and its own modified-column name.
        /// </summary>
        private string _Sub_UserName;
        [Column("Sub_UserName")]
        public string Sub_UserName
        {
            get { return _Sub_UserName; }
            set { _Sub_UserName = value; MarkColumnModified("Sub_UserName"); }
        }

        private string _Sub_LastName;
        [Column("Sub_LastName")]
        public string Sub_LastName
        {
            get { return _Sub_LastName; }
            set { _Sub_LastName = value; MarkColumnModified("Sub_LastName"); }
        }

        private string _Sub_FirstName;
        [Column("Sub_FirstName")]
        public string Sub_FirstName
        {
            get { return _Sub_FirstName; }
            set { _Sub_FirstName = value; MarkColumnModified("Sub_FirstName"); }
        }

        /// <summary>
        /// Sub_EmailAddress is stored exactly as given, with no format check in the setter.
        /// </summary>
        private string _Sub_EmailAddress;
        [Column("Sub_EmailAddress")]
        public string Sub_EmailAddress
        {
            get { return _Sub_EmailAddress; }
            set { _Sub_EmailAddress = value; MarkColumnModified("Sub_EmailAddress"); }
        }

        private string _Sub_Rank;
        [Column("Sub_Rank")]
        public string Sub_Rank
        {
            get { return _Sub_Rank; }
            set { _Sub_Rank = value; MarkColumnModified("Sub_Rank"); }
        }

        /// <summary>
        /// Like the other text columns, SoftwareLoad accepts null, which is also what an unassigned
        /// string reads as.
        /// </summary>
        private string _SoftwareLoad;
        [Column("SoftwareLoad")]
        public string SoftwareLoad
        {
            get { return _SoftwareLoad; }
            set { _SoftwareLoad = value; MarkColumnModified("SoftwareLoad"); }
        }

        /// <summary>
        /// Order_Trouble_Misc_1 through Order_Trouble_Misc_10 are ten independent string columns
        /// with identical handling. Adding an eleventh needs a backing field, a property with a
        /// matching Column attribute, and the same name passed to MarkColumnModified.
        /// </summary>
        private string _Order_Trouble_Misc_1;
        [Column("Order_Trouble_Misc_1")]
        public string Order_Trouble_Misc_1
        {
            get { return _Order_Trouble_Misc_1; }
            set { _Order_Trouble_Misc_1 = value; MarkColumnModified("Order_Trouble_Misc_1"); }
        }

        private string _Order_Trouble_Misc_2;
        [Column("Order_Trouble_Misc_2")]
        public string Order_Trouble_Misc_2
        {
            get { return _Order_Trouble_Misc_2; }
            set { _Order_Trouble_Misc_2 = value; MarkColumnModified("Order_Trouble_Misc_2"); }
        }

        private string _Order_Trouble_Misc_3;
        [Column("Order_Trouble_Misc_3")]
        public string Order_Trouble_Misc_3
        {
            get { return _Order_Trouble_Misc_3; }
            set { _Order_Trouble_Misc_3 = value; MarkColumnModified("Order_Trouble_Misc_3"); }
        }

        private string _Order_Trouble_Misc_4;
        [Column("Order_Trouble_Misc_4")]
        public string Order_Trouble_Misc_4
        {
            get { return _Order_Trouble_Misc_4; }
            set { _Order_Trouble_Misc_4 = value; MarkColumnModified("Order_Trouble_Misc_4"); }
        }

        private string _Order_Trouble_Misc_5;
        [Column("Order_Trouble_Misc_5")]
        public string Order_Trouble_Misc_5
        {
            get { return _Order_Trouble_Misc_5; }
            set { _Order_Trouble_Misc_5 = value; MarkColumnModified("Order_Trouble_Misc_5"); }
        }

        private string _Order_Trouble_Misc_6;
        [Column("Order_Trouble_Misc_6")]
        public string Order_Trouble_Misc_6
        {
            get { return _Order_Trouble_Misc_6; }
            set { _Order_Trouble_Misc_6 = value; MarkColumnModified("Order_Trouble_Misc_6"); }
        }

        private string _Order_Trouble_Misc_7;
        [Column("Order_Trouble_Misc_7")]
        public string Order_Trouble_Misc_7
        {
            get { return _Order_Trouble_Misc_7; }
            set { _Order_Trouble_Misc_7 = value; MarkColumnModified("Order_Trouble_Misc_7"); }
        }

        private string _Order_Trouble_Misc_8;
        [Column("Order_Trouble_Misc_8")]
        public string Order_Trouble_Misc_8
        {
            get { return _Order_Trouble_Misc_8; }
            set { _Order_Trouble_Misc_8 = value; MarkColumnModified("Order_Trouble_Misc_8"); }
        }

        private string _Order_Trouble_Misc_9;
        [Column("Order_Trouble_Misc_9")]
        public string Order_Trouble_Misc_9
        {
            get { return _Order_Trouble_Misc_9; }
            set { _Order_Trouble_Misc_9 = value; MarkColumnModified("Order_Trouble_Misc_9"); }
        }

        /// <summary>
        /// The string passed to MarkColumnModified must match the Column attribute exactly, numeric
        /// suffix included; otherwise an assignment would be recorded under a name other than the
        /// mapped column.
        /// </summary>
        private string _Order_Trouble_Misc_10;
        [Column("Order_Trouble_Misc_10")]
        public string Order_Trouble_Misc_10
        {
            get { return _Order_Trouble_Misc_10; }
            set { _Order_Trouble_Misc_10 = value; MarkColumnModified("Order_Trouble_Misc_10"); }
        }
    }
}

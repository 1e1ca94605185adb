/*
 * Maps the StandardReportEmail table: one contact with names, phone numbers and an email address,
 * plus five miscellaneous text columns. The contact is linked to a report through
 * StandardReportMainGUID. The GUID primary key is not auto-incremented and is filled with a new
 * random value by the constructor. Every setter stores the value and then passes the column name
 * to MarkColumnModified from CairsDBRecord, so assigning a property twice calls MarkColumnModified
 * twice.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("StandardReportEmail")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class StandardReportEmail : CairsDBRecord<StandardReportEmail>
    {
        /// <summary>
        /// Gives each new instance its own random key, which is marked as modified through the
        /// setter.
        /// </summary>
        public StandardReportEmail()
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
        /// This is a required link and, being non-nullable, reads Guid.Empty until a caller assigns
        /// it.
        /// </summary>
        private System.Guid _StandardReportMainGUID;
        [Column("StandardReportMainGUID")]
        public System.Guid StandardReportMainGUID
        {
            get { return _StandardReportMainGUID; }
            set { _StandardReportMainGUID = value; MarkColumnModified("StandardReportMainGUID"); }
        }

        /// <summary>
        /// First and last names are separate columns, and each is marked on its own.
        /// </summary>
        private string _Contact_First_Name;
        [Column("Contact_First_Name")]
        public string Contact_First_Name
        {
            get { return _Contact_First_Name; }
            set { _Contact_First_Name = value; MarkColumnModified("Contact_First_Name"); }
        }

        private string _Contact_Last_Name;
        [Column("Contact_Last_Name")]
        public string Contact_Last_Name
        {
            get { return _Contact_Last_Name; }
            set { _Contact_Last_Name = value; MarkColumnModified("Contact_Last_Name"); }
        }

        /// <summary>
        /// The primary and alternate numbers are plain strings, and no format or digit check is
        /// made here.
        /// </summary>
        private string _Contact_Primary_Number;
        [Column("Contact_Primary_Number")]
        public string Contact_Primary_Number
        {
            get { return _Contact_Primary_Number; }
            set { _Contact_Primary_Number = value; MarkColumnModified("Contact_Primary_Number"); }
        }

        /// <summary>
        /// The address is stored as given, and this class checks neither presence nor format, so
        /// empty or null strings pass through.
        /// </summary>
        private string _Email_Address;
        [Column("Email_Address")]
        public string Email_Address
        {
            get { return _Email_Address; }
            set { _Email_Address = value; MarkColumnModified("Email_Address"); }
        }

        private string _Contact_Alternate_Number;
        [Column("Contact_Alternate_Number")]
        public string Contact_Alternate_Number
        {
            get { return _Contact_Alternate_Number; }
            set { _Contact_Alternate_Number = value; MarkColumnModified("Contact_Alternate_Number"); }
        }

        /// <summary>
        /// Misc columns 1 to 5 share one pattern: a field, a Column attribute and a
        /// MarkColumnModified call naming that same column.
        /// </summary>
        private string _Standard_Report_Email_Misc_1;
        [Column("Standard_Report_Email_Misc_1")]
        public string Standard_Report_Email_Misc_1
        {
            get { return _Standard_Report_Email_Misc_1; }
            set { _Standard_Report_Email_Misc_1 = value; MarkColumnModified("Standard_Report_Email_Misc_1"); }
        }

        private string _Standard_Report_Email_Misc_2;
        [Column("Standard_Report_Email_Misc_2")]
        public string Standard_Report_Email_Misc_2
        {
            get { return _Standard_Report_Email_Misc_2; }
            set { _Standard_Report_Email_Misc_2 = value; MarkColumnModified("Standard_Report_Email_Misc_2"); }
        }

        private string _Standard_Report_Email_Misc_3;
        [Column("Standard_Report_Email_Misc_3")]
        public string Standard_Report_Email_Misc_3
        {
            get { return _Standard_Report_Email_Misc_3; }
            set { _Standard_Report_Email_Misc_3 = value; MarkColumnModified("Standard_Report_Email_Misc_3"); }
        }

        private string _Standard_Report_Email_Misc_4;
        [Column("Standard_Report_Email_Misc_4")]
        public string Standard_Report_Email_Misc_4
        {
            get { return _Standard_Report_Email_Misc_4; }
            set { _Standard_Report_Email_Misc_4 = value; MarkColumnModified("Standard_Report_Email_Misc_4"); }
        }

        /// <summary>
        /// The text passed here is the same as the Column attribute, as in every other property.
        /// </summary>
        private string _Standard_Report_Email_Misc_5;
        [Column("Standard_Report_Email_Misc_5")]
        public string Standard_Report_Email_Misc_5
        {
            get { return _Standard_Report_Email_Misc_5; }
            set { _Standard_Report_Email_Misc_5 = value; MarkColumnModified("Standard_Report_Email_Misc_5"); }
        }
    }
}

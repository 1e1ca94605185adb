/*
 * Maps rows of CiscoExtensionMobilityLoginInformation, a readable summary of logins: set and
 * profile names, the set's IP address, current and last user names and the login date, with the
 * matching phone, standard set and owner keys alongside. It declares no PrimaryKey attribute and
 * has no constructor, so no GUID is generated and every value comes from assignment or from
 * mapping a row. Each setter stores the value and reports the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoExtensionMobilityLoginInformation")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoExtensionMobilityLoginInformation : CairsDBRecord<CiscoExtensionMobilityLoginInformation>
    {
        /// <summary>
        /// Set_Name and Profile_Name are display text; the keys identifying the same set and
        /// profile are the Guid columns further down.
        /// </summary>
        private string _Set_Name;
        [Column("Set_Name")]
        public string Set_Name
        {
            get { return _Set_Name; }
            set { _Set_Name = value; MarkColumnModified("Set_Name"); }
        }

        private string _Profile_Name;
        [Column("Profile_Name")]
        public string Profile_Name
        {
            get { return _Profile_Name; }
            set { _Profile_Name = value; MarkColumnModified("Profile_Name"); }
        }

        /// <summary>
        /// Kept as a string with no parsing, so IPv4 text, IPv6 text or anything else is stored as
        /// given.
        /// </summary>
        private string _Set_IP_Address;
        [Column("Set_IP_Address")]
        public string Set_IP_Address
        {
            get { return _Set_IP_Address; }
            set { _Set_IP_Address = value; MarkColumnModified("Set_IP_Address"); }
        }

        private string _Current_Logged_In_User;
        [Column("Current_Logged_In_User")]
        public string Current_Logged_In_User
        {
            get { return _Current_Logged_In_User; }
            set { _Current_Logged_In_User = value; MarkColumnModified("Current_Logged_In_User"); }
        }

        private string _Last_Logged_In_User;
        [Column("Last_Logged_In_User")]
        public string Last_Logged_In_User
        {
            get { return _Last_Logged_In_User; }
            set { _Last_Logged_In_User = value; MarkColumnModified("Last_Logged_In_User"); }
        }

        /// <summary>
        /// Nullable; the matching column on CiscoExtensionMobilityLogin is LoginDate, without the
        /// underscore.
        /// </summary>
        private System.DateTime? _Login_Date;
        [Column("Login_Date")]
        public System.DateTime? Login_Date
        {
            get { return _Login_Date; }
            set { _Login_Date = value; MarkColumnModified("Login_Date"); }
        }

        /// <summary>
        /// The phone keys are nullable here, unlike the standard set keys below, so a row can name
        /// a set or profile with no phone key attached.
        /// </summary>
        private System.Guid? _SetCiscoPhoneGuid;
        [Column("SetCiscoPhoneGuid")]
        public System.Guid? SetCiscoPhoneGuid
        {
            get { return _SetCiscoPhoneGuid; }
            set { _SetCiscoPhoneGuid = value; MarkColumnModified("SetCiscoPhoneGuid"); }
        }

        private System.Guid? _ProfileCiscoPhoneGuid;
        [Column("ProfileCiscoPhoneGuid")]
        public System.Guid? ProfileCiscoPhoneGuid
        {
            get { return _ProfileCiscoPhoneGuid; }
            set { _ProfileCiscoPhoneGuid = value; MarkColumnModified("ProfileCiscoPhoneGuid"); }
        }

        private System.Guid _SetStandardSetGuid;
        [Column("SetStandardSetGuid")]
        public System.Guid SetStandardSetGuid
        {
            get { return _SetStandardSetGuid; }
            set { _SetStandardSetGuid = value; MarkColumnModified("SetStandardSetGuid"); }
        }

        private System.Guid _ProfileStandardSetGuid;
        [Column("ProfileStandardSetGuid")]
        public System.Guid ProfileStandardSetGuid
        {
            get { return _ProfileStandardSetGuid; }
            set { _ProfileStandardSetGuid = value; MarkColumnModified("ProfileStandardSetGuid"); }
        }

        private System.Guid? _CurrentOwnerUserGuid;
        [Column("CurrentOwnerUserGuid")]
        public System.Guid? CurrentOwnerUserGuid
        {
            get { return _CurrentOwnerUserGuid; }
            set { _CurrentOwnerUserGuid = value; MarkColumnModified("CurrentOwnerUserGuid"); }
        }

        private System.Guid? _LastOwnerUserGuid;
        [Column("LastOwnerUserGuid")]
        public System.Guid? LastOwnerUserGuid
        {
            get { return _LastOwnerUserGuid; }
            set { _LastOwnerUserGuid = value; MarkColumnModified("LastOwnerUserGuid"); }
        }
    }
}

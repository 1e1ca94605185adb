/*
 * Maps one row of CiscoMenuList, a wide record that pairs a phone's switch, site and organization
 * with its device, line and status data. Unlike most of the display tables beside it, the class
 * declares no PrimaryKey attribute and no constructor, so GUID is not generated and stays at its
 * default until a caller assigns it. Every setter stores its value and then passes the column name
 * to MarkColumnModified from CairsDBRecord, so columns are handed over in the order the properties
 * are set.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoMenuList")]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoMenuList : CairsDBRecord<CiscoMenuList>
    {
        /// <summary>
        /// With no PrimaryKey attribute on the class, nothing here marks GUID as a key. It is an
        /// ordinary column that the setter marks like any other.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Nullable, unlike SwitchGUID, so a row may carry a switch with no CUCMGUID.
        /// </summary>
        private System.Guid? _CUCMGUID;
        [Column("CUCMGUID")]
        public System.Guid? CUCMGUID
        {
            get { return _CUCMGUID; }
            set { _CUCMGUID = value; MarkColumnModified("CUCMGUID"); }
        }

        /// <summary>
        /// Switch_Name and SwitchGUID are stored side by side with no check that they describe the
        /// same switch.
        /// </summary>
        private string _Switch_Name;
        [Column("Switch_Name")]
        public string Switch_Name
        {
            get { return _Switch_Name; }
            set { _Switch_Name = value; MarkColumnModified("Switch_Name"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        /// <summary>
        /// OrganizationGUID may be null while Organization_Name still holds text, because the two
        /// are set independently.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        /// <summary>
        /// Stored exactly as given, with no MAC format or letter case enforced before the column is
        /// marked.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _Phone_Model;
        [Column("Phone_Model")]
        public string Phone_Model
        {
            get { return _Phone_Model; }
            set { _Phone_Model = value; MarkColumnModified("Phone_Model"); }
        }

        private string _Phone_Template;
        [Column("Phone_Template")]
        public string Phone_Template
        {
            get { return _Phone_Template; }
            set { _Phone_Template = value; MarkColumnModified("Phone_Template"); }
        }

        /// <summary>
        /// Directory_Number and NumberPlanName are separate strings, and assigning one neither
        /// updates nor marks the other.
        /// </summary>
        private string _Directory_Number;
        [Column("Directory_Number")]
        public string Directory_Number
        {
            get { return _Directory_Number; }
            set { _Directory_Number = value; MarkColumnModified("Directory_Number"); }
        }

        private string _NumberPlanName;
        [Column("NumberPlanName")]
        public string NumberPlanName
        {
            get { return _NumberPlanName; }
            set { _NumberPlanName = value; MarkColumnModified("NumberPlanName"); }
        }

        /// <summary>
        /// int? rather than byte, so null means no button number and values are not limited to 0 to
        /// 255.
        /// </summary>
        private int? _Button_Number;
        [Column("Button_Number")]
        public int? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Device_Pool;
        [Column("Device_Pool")]
        public string Device_Pool
        {
            get { return _Device_Pool; }
            set { _Device_Pool = value; MarkColumnModified("Device_Pool"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        /// <summary>
        /// Status is free text. Status_Date below is set separately, so nothing ties a status
        /// change to a new date.
        /// </summary>
        private string _Status;
        [Column("Status")]
        public string Status
        {
            get { return _Status; }
            set { _Status = value; MarkColumnModified("Status"); }
        }

        /// <summary>
        /// Null leaves the status date unknown. No time zone or DateTimeKind is applied to the
        /// value here.
        /// </summary>
        private System.DateTime? _Status_Date;
        [Column("Status_Date")]
        public System.DateTime? Status_Date
        {
            get { return _Status_Date; }
            set { _Status_Date = value; MarkColumnModified("Status_Date"); }
        }

        /// <summary>
        /// The five miscellaneous columns are independent strings with identical setters. Renaming
        /// one means changing both the attribute and the literal passed to MarkColumnModified.
        /// </summary>
        private string _CUCM_Miscellaneous_1;
        [Column("CUCM_Miscellaneous_1")]
        public string CUCM_Miscellaneous_1
        {
            get { return _CUCM_Miscellaneous_1; }
            set { _CUCM_Miscellaneous_1 = value; MarkColumnModified("CUCM_Miscellaneous_1"); }
        }

        private string _CUCM_Miscellaneous_2;
        [Column("CUCM_Miscellaneous_2")]
        public string CUCM_Miscellaneous_2
        {
            get { return _CUCM_Miscellaneous_2; }
            set { _CUCM_Miscellaneous_2 = value; MarkColumnModified("CUCM_Miscellaneous_2"); }
        }

        private string _CUCM_Miscellaneous_3;
        [Column("CUCM_Miscellaneous_3")]
        public string CUCM_Miscellaneous_3
        {
            get { return _CUCM_Miscellaneous_3; }
            set { _CUCM_Miscellaneous_3 = value; MarkColumnModified("CUCM_Miscellaneous_3"); }
        }

        private string _CUCM_Miscellaneous_4;
        [Column("CUCM_Miscellaneous_4")]
        public string CUCM_Miscellaneous_4
        {
            get { return _CUCM_Miscellaneous_4; }
            set { _CUCM_Miscellaneous_4 = value; MarkColumnModified("CUCM_Miscellaneous_4"); }
        }

        private string _CUCM_Miscellaneous_5;
        [Column("CUCM_Miscellaneous_5")]
        public string CUCM_Miscellaneous_5
        {
            get { return _CUCM_Miscellaneous_5; }
            set { _CUCM_Miscellaneous_5 = value; MarkColumnModified("CUCM_Miscellaneous_5"); }
        }

        /// <summary>
        /// A non-nullable byte, so it starts at 0 and can hold only 0 to 255. CiscoMenuListPrimary
        /// has no such column.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }
    }
}

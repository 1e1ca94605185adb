/*
 * Maps a CiscoPhone row, the widest record in this set, onto an object whose setters store each
 * value and then report its column name to MarkColumnModified. The constructor supplies the GUID
 * key because the key is not auto-incremented. The row mixes non-nullable columns (GUID,
 * SwitchGUID, Publishing), which always hold a value, with nullable Guid?, DateTime? and byte?
 * columns that can be left null, plus string columns taken exactly as given. No setter validates,
 * trims or compares, so nothing here checks addresses, names or status text.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("CiscoPhone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CiscoPhone : CairsDBRecord<CiscoPhone>
    {
        public CiscoPhone()
        {
            // Runs through the setter, so the fresh key counts as modified from the start. Every
            // other column keeps its type default and stays unmarked until it is set.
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
        /// Nullable, unlike SwitchGUID, so a phone row can exist with no value here. Read it
        /// through HasValue or GetValueOrDefault, because .Value throws InvalidOperationException
        /// on null.
        /// </summary>
        private System.Guid? _CUCMGUID;
        [Column("CUCMGUID")]
        public System.Guid? CUCMGUID
        {
            get { return _CUCMGUID; }
            set { _CUCMGUID = value; MarkColumnModified("CUCMGUID"); }
        }

        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        private string _Device_Name;
        [Column("Device_Name")]
        public string Device_Name
        {
            get { return _Device_Name; }
            set { _Device_Name = value; MarkColumnModified("Device_Name"); }
        }

        /// <summary>
        /// Stored exactly as assigned, with no rules on format, case or separators, so two
        /// spellings of the same address are two different strings.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        /// <summary>
        /// Plain text rather than an address type, so nothing here rejects a malformed value or
        /// tells IPv4 from IPv6.
        /// </summary>
        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _Protocol;
        [Column("Protocol")]
        public string Protocol
        {
            get { return _Protocol; }
            set { _Protocol = value; MarkColumnModified("Protocol"); }
        }

        private string _Registration_Status;
        [Column("Registration_Status")]
        public string Registration_Status
        {
            get { return _Registration_Status; }
            set { _Registration_Status = value; MarkColumnModified("Registration_Status"); }
        }

        /// <summary>
        /// Both this column and PhoneTemplateGUID are nullable, so a phone may be saved with either
        /// link left empty.
        /// </summary>
        private System.Guid? _PhoneModelGUID;
        [Column("PhoneModelGUID")]
        public System.Guid? PhoneModelGUID
        {
            get { return _PhoneModelGUID; }
            set { _PhoneModelGUID = value; MarkColumnModified("PhoneModelGUID"); }
        }

        private System.Guid? _PhoneTemplateGUID;
        [Column("PhoneTemplateGUID")]
        public System.Guid? PhoneTemplateGUID
        {
            get { return _PhoneTemplateGUID; }
            set { _PhoneTemplateGUID = value; MarkColumnModified("PhoneTemplateGUID"); }
        }

        private string _Device_Pool;
        [Column("Device_Pool")]
        public string Device_Pool
        {
            get { return _Device_Pool; }
            set { _Device_Pool = value; MarkColumnModified("Device_Pool"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        private string _Description;
        [Column("Description")]
        public string Description
        {
            get { return _Description; }
            set { _Description = value; MarkColumnModified("Description"); }
        }

        private string _Sync_Status;
        [Column("Sync_Status")]
        public string Sync_Status
        {
            get { return _Sync_Status; }
            set { _Sync_Status = value; MarkColumnModified("Sync_Status"); }
        }

        /// <summary>
        /// Nullable DateTime, so null means no date is held. The value is stored as given, with no
        /// time-zone conversion here.
        /// </summary>
        private System.DateTime? _Status_Date;
        [Column("Status_Date")]
        public System.DateTime? Status_Date
        {
            get { return _Status_Date; }
            set { _Status_Date = value; MarkColumnModified("Status_Date"); }
        }

        private string _Login_User_ID;
        [Column("Login_User_ID")]
        public string Login_User_ID
        {
            get { return _Login_User_ID; }
            set { _Login_User_ID = value; MarkColumnModified("Login_User_ID"); }
        }

        /// <summary>
        /// byte? limits values to 0–255 or null. A larger int needs an explicit cast, which wraps
        /// in an unchecked context and throws OverflowException in a checked one; for example,
        /// (byte)300 gives 44.
        /// </summary>
        private byte? _Device_Class;
        [Column("Device_Class")]
        public byte? Device_Class
        {
            get { return _Device_Class; }
            set { _Device_Class = value; MarkColumnModified("Device_Class"); }
        }

        /// <summary>
        /// The five numbered miscellaneous columns are independent strings, and none is derived
        /// from another.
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
        /// Non-nullable byte, so a new instance holds 0 here without the column being marked. Only
        /// an explicit assignment, even of 0, marks it.
        /// </summary>
        private byte _Publishing;
        [Column("Publishing")]
        public byte Publishing
        {
            get { return _Publishing; }
            set { _Publishing = value; MarkColumnModified("Publishing"); }
        }

        /// <summary>
        /// Nullable like the other optional links. Assigning null still calls MarkColumnModified,
        /// so clearing a value is marked the same way as setting one.
        /// </summary>
        private System.Guid? _GatewayMemberGuid;
        [Column("GatewayMemberGuid")]
        public System.Guid? GatewayMemberGuid
        {
            get { return _GatewayMemberGuid; }
            set { _GatewayMemberGuid = value; MarkColumnModified("GatewayMemberGuid"); }
        }
    }
}

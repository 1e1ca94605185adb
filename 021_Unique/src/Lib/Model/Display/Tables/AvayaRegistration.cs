/*
 * Maps one AvayaRegistration row that describes a registered device: its registration id, handle,
 * network addresses, device model, type and vendor, its primary and secondary names with their
 * registration flags, release and service state text, and optional links to a user, a set and a
 * phone. The constructor creates the GUID key, and every setter stores its value and then calls
 * MarkColumnModified with the matching column name. All three links are nullable Guids, so a
 * registration can be stored without any of them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    [Serializable]
    [TableName("AvayaRegistration")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class AvayaRegistration : CairsDBRecord<AvayaRegistration>
    {
        /// <summary>
        /// Assigns through the property, so the new key counts as a modified column from the start.
        /// </summary>
        public AvayaRegistration()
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
        /// RegistrationId and Handle are plain strings, not keys; the key is GUID alone, so this
        /// class does not stop two rows from holding the same RegistrationId.
        /// </summary>
        private string _RegistrationId;
        [Column("RegistrationId")]
        public string RegistrationId
        {
            get { return _RegistrationId; }
            set { _RegistrationId = value; MarkColumnModified("RegistrationId"); }
        }

        private System.Guid? _AvayaUserGuid;
        [Column("AvayaUserGuid")]
        public System.Guid? AvayaUserGuid
        {
            get { return _AvayaUserGuid; }
            set { _AvayaUserGuid = value; MarkColumnModified("AvayaUserGuid"); }
        }

        private string _Handle;
        [Column("Handle")]
        public string Handle
        {
            get { return _Handle; }
            set { _Handle = value; MarkColumnModified("Handle"); }
        }

        /// <summary>
        /// MAC_Address and IP_Address are plain strings with no format check, so the setter stores
        /// any text as given, whatever separators it uses.
        /// </summary>
        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        private string _IP_Address;
        [Column("IP_Address")]
        public string IP_Address
        {
            get { return _IP_Address; }
            set { _IP_Address = value; MarkColumnModified("IP_Address"); }
        }

        private string _Device_Model;
        [Column("Device_Model")]
        public string Device_Model
        {
            get { return _Device_Model; }
            set { _Device_Model = value; MarkColumnModified("Device_Model"); }
        }

        private string _Device_Type;
        [Column("Device_Type")]
        public string Device_Type
        {
            get { return _Device_Type; }
            set { _Device_Type = value; MarkColumnModified("Device_Type"); }
        }

        private string _Device_Vendor;
        [Column("Device_Vendor")]
        public string Device_Vendor
        {
            get { return _Device_Vendor; }
            set { _Device_Vendor = value; MarkColumnModified("Device_Vendor"); }
        }

        private string _Primary_Name;
        [Column("Primary_Name")]
        public string Primary_Name
        {
            get { return _Primary_Name; }
            set { _Primary_Name = value; MarkColumnModified("Primary_Name"); }
        }

        /// <summary>
        /// Primary_Registration is bool? but Secondary_Registration below is a plain bool: the
        /// primary flag can hold null, while the secondary flag always reads true or false and
        /// starts as false on a new instance.
        /// </summary>
        private bool? _Primary_Registration;
        [Column("Primary_Registration")]
        public bool? Primary_Registration
        {
            get { return _Primary_Registration; }
            set { _Primary_Registration = value; MarkColumnModified("Primary_Registration"); }
        }

        private string _Secondary_Name;
        [Column("Secondary_Name")]
        public string Secondary_Name
        {
            get { return _Secondary_Name; }
            set { _Secondary_Name = value; MarkColumnModified("Secondary_Name"); }
        }

        private bool _Secondary_Registration;
        [Column("Secondary_Registration")]
        public bool Secondary_Registration
        {
            get { return _Secondary_Registration; }
            set { _Secondary_Registration = value; MarkColumnModified("Secondary_Registration"); }
        }

        /// <summary>
        /// A nullable flag with three distinct states: true, false and null.
        /// </summary>
        private bool? _AST;
        [Column("AST")]
        public bool? AST
        {
            get { return _AST; }
            set { _AST = value; MarkColumnModified("AST"); }
        }

        /// <summary>
        /// Reg_Set_End, Product_ID_Release and Service_State are stored as raw text, and their
        /// setters do no parsing.
        /// </summary>
        private string _Reg_Set_End;
        [Column("Reg_Set_End")]
        public string Reg_Set_End
        {
            get { return _Reg_Set_End; }
            set { _Reg_Set_End = value; MarkColumnModified("Reg_Set_End"); }
        }

        private string _Product_ID_Release;
        [Column("Product_ID_Release")]
        public string Product_ID_Release
        {
            get { return _Product_ID_Release; }
            set { _Product_ID_Release = value; MarkColumnModified("Product_ID_Release"); }
        }

        private string _Service_State;
        [Column("Service_State")]
        public string Service_State
        {
            get { return _Service_State; }
            set { _Service_State = value; MarkColumnModified("Service_State"); }
        }

        /// <summary>
        /// SetMainGuid and AvayaPhoneGuid are separate optional links; either can be set while the
        /// other stays null.
        /// </summary>
        private System.Guid? _SetMainGuid;
        [Column("SetMainGuid")]
        public System.Guid? SetMainGuid
        {
            get { return _SetMainGuid; }
            set { _SetMainGuid = value; MarkColumnModified("SetMainGuid"); }
        }

        private System.Guid? _AvayaPhoneGuid;
        [Column("AvayaPhoneGuid")]
        public System.Guid? AvayaPhoneGuid
        {
            get { return _AvayaPhoneGuid; }
            set { _AvayaPhoneGuid = value; MarkColumnModified("AvayaPhoneGuid"); }
        }
    }
}

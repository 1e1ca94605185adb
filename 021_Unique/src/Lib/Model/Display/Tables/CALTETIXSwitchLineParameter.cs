/*
 * Maps one CALTETIXSwitchLineParameter row: the same line settings as
 * CALTETIXStationLineParameter, tied to a switch GUID rather than a station GUID. The settings
 * cover line account, label and keys, registrars, outbound proxy, backup server, expiry, feature
 * switches, certificates, URLs, refresh rate and a timer, and every one besides the two GUIDs is a
 * string or a nullable number. Each setter saves its value and then reports the column name to
 * MarkColumnModified from the CairsDBRecord base. The constructor generates the GUID key because
 * the database does not.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Serializable means binary serialization writes the private backing fields, so their names
    /// are part of the serialized form.
    /// </summary>
    [Serializable]
    [TableName("CALTETIXSwitchLineParameter")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class CALTETIXSwitchLineParameter : CairsDBRecord<CALTETIXSwitchLineParameter>
    {
        public CALTETIXSwitchLineParameter()
        {
            // Setting the key through the property marks GUID as modified from the start. A loaded
            // row that assigns GUID replaces this value.
            GUID = Guid.NewGuid();
        }

        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The literal passed to MarkColumnModified duplicates the Column attribute name, so
            // renaming one means renaming the other.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The only GUID besides the key. The station-level class carries CALTETIXStationGUID here
        /// instead, with the remaining columns matching.
        /// </summary>
        private System.Guid _SwitchGUID;
        [Column("SwitchGUID")]
        public System.Guid SwitchGUID
        {
            get { return _SwitchGUID; }
            set { _SwitchGUID = value; MarkColumnModified("SwitchGUID"); }
        }

        /// <summary>
        /// The account, label and keys are plain strings, and Line_Keys is stored without being
        /// split or parsed.
        /// </summary>
        private string _Line_Account_Returned;
        [Column("Line_Account_Returned")]
        public string Line_Account_Returned
        {
            get { return _Line_Account_Returned; }
            set { _Line_Account_Returned = value; MarkColumnModified("Line_Account_Returned"); }
        }

        private string _Line_Label;
        [Column("Line_Label")]
        public string Line_Label
        {
            get { return _Line_Label; }
            set { _Line_Label = value; MarkColumnModified("Line_Label"); }
        }

        private string _Line_Keys;
        [Column("Line_Keys")]
        public string Line_Keys
        {
            get { return _Line_Keys; }
            set { _Line_Keys = value; MarkColumnModified("Line_Keys"); }
        }

        /// <summary>
        /// The primary registrar gets address, address type, port and transport type, while the
        /// secondary one that follows has only address and port.
        /// </summary>
        private string _Primary_Registrar_Address;
        [Column("Primary_Registrar_Address")]
        public string Primary_Registrar_Address
        {
            get { return _Primary_Registrar_Address; }
            set { _Primary_Registrar_Address = value; MarkColumnModified("Primary_Registrar_Address"); }
        }

        /// <summary>
        /// These type codes are byte?, so each holds null or a value from 0 to 255, and the setter
        /// does not check whether a code is defined.
        /// </summary>
        private byte? _Primary_Registrar_Address_Type;
        [Column("Primary_Registrar_Address_Type")]
        public byte? Primary_Registrar_Address_Type
        {
            get { return _Primary_Registrar_Address_Type; }
            set { _Primary_Registrar_Address_Type = value; MarkColumnModified("Primary_Registrar_Address_Type"); }
        }

        /// <summary>
        /// Ports are int? and are not range-checked, so something like 0, -5 or 99999 is kept as
        /// written.
        /// </summary>
        private int? _Primary_Registrar_Port;
        [Column("Primary_Registrar_Port")]
        public int? Primary_Registrar_Port
        {
            get { return _Primary_Registrar_Port; }
            set { _Primary_Registrar_Port = value; MarkColumnModified("Primary_Registrar_Port"); }
        }

        private byte? _Primary_Registrar_Transport_Type;
        [Column("Primary_Registrar_Transport_Type")]
        public byte? Primary_Registrar_Transport_Type
        {
            get { return _Primary_Registrar_Transport_Type; }
            set { _Primary_Registrar_Transport_Type = value; MarkColumnModified("Primary_Registrar_Transport_Type"); }
        }

        private string _Secondary_Registrar_Address;
        [Column("Secondary_Registrar_Address")]
        public string Secondary_Registrar_Address
        {
            get { return _Secondary_Registrar_Address; }
            set { _Secondary_Registrar_Address = value; MarkColumnModified("Secondary_Registrar_Address"); }
        }

        private int? _Secondary_Registrar_Port;
        [Column("Secondary_Registrar_Port")]
        public int? Secondary_Registrar_Port
        {
            get { return _Secondary_Registrar_Port; }
            set { _Secondary_Registrar_Port = value; MarkColumnModified("Secondary_Registrar_Port"); }
        }

        /// <summary>
        /// The outbound proxy has the same four columns as the primary registrar: address, type,
        /// port and transport type.
        /// </summary>
        private string _Outbound_Proxy_Address;
        [Column("Outbound_Proxy_Address")]
        public string Outbound_Proxy_Address
        {
            get { return _Outbound_Proxy_Address; }
            set { _Outbound_Proxy_Address = value; MarkColumnModified("Outbound_Proxy_Address"); }
        }

        private byte? _Outbound_Proxy_Address_Type;
        [Column("Outbound_Proxy_Address_Type")]
        public byte? Outbound_Proxy_Address_Type
        {
            get { return _Outbound_Proxy_Address_Type; }
            set { _Outbound_Proxy_Address_Type = value; MarkColumnModified("Outbound_Proxy_Address_Type"); }
        }

        private int? _Outbound_Proxy_Port;
        [Column("Outbound_Proxy_Port")]
        public int? Outbound_Proxy_Port
        {
            get { return _Outbound_Proxy_Port; }
            set { _Outbound_Proxy_Port = value; MarkColumnModified("Outbound_Proxy_Port"); }
        }

        private byte? _Outbound_Proxy_Transport_Type;
        [Column("Outbound_Proxy_Transport_Type")]
        public byte? Outbound_Proxy_Transport_Type
        {
            get { return _Outbound_Proxy_Transport_Type; }
            set { _Outbound_Proxy_Transport_Type = value; MarkColumnModified("Outbound_Proxy_Transport_Type"); }
        }

        /// <summary>
        /// A nullable byte, not a bool, so it can be null or any value from 0 to 255. The feature
        /// and certificate switches below are typed the same way.
        /// </summary>
        private byte? _Backup_Server_Enabled;
        [Column("Backup_Server_Enabled")]
        public byte? Backup_Server_Enabled
        {
            get { return _Backup_Server_Enabled; }
            set { _Backup_Server_Enabled = value; MarkColumnModified("Backup_Server_Enabled"); }
        }

        /// <summary>
        /// The backup server stores an address, a port and a separate outbound proxy address, with
        /// no type or transport columns of its own.
        /// </summary>
        private string _Backup_Server_Address;
        [Column("Backup_Server_Address")]
        public string Backup_Server_Address
        {
            get { return _Backup_Server_Address; }
            set { _Backup_Server_Address = value; MarkColumnModified("Backup_Server_Address"); }
        }

        private int? _Backup_Server_Port;
        [Column("Backup_Server_Port")]
        public int? Backup_Server_Port
        {
            get { return _Backup_Server_Port; }
            set { _Backup_Server_Port = value; MarkColumnModified("Backup_Server_Port"); }
        }

        private string _Backup_Server_Outbound_Proxy_Address;
        [Column("Backup_Server_Outbound_Proxy_Address")]
        public string Backup_Server_Outbound_Proxy_Address
        {
            get { return _Backup_Server_Outbound_Proxy_Address; }
            set { _Backup_Server_Outbound_Proxy_Address = value; MarkColumnModified("Backup_Server_Outbound_Proxy_Address"); }
        }

        /// <summary>
        /// A nullable int that this class applies no unit or bounds to.
        /// </summary>
        private int? _Registration_Expiry;
        [Column("Registration_Expiry")]
        public int? Registration_Expiry
        {
            get { return _Registration_Expiry; }
            set { _Registration_Expiry = value; MarkColumnModified("Registration_Expiry"); }
        }

        /// <summary>
        /// Stored as text, without format validation.
        /// </summary>
        private string _VM_Address;
        [Column("VM_Address")]
        public string VM_Address
        {
            get { return _VM_Address; }
            set { _VM_Address = value; MarkColumnModified("VM_Address"); }
        }

        /// <summary>
        /// These feature columns are nullable bytes like Backup_Server_Enabled, and this class does
        /// not interpret their codes.
        /// </summary>
        private byte? _MWI_Enabled;
        [Column("MWI_Enabled")]
        public byte? MWI_Enabled
        {
            get { return _MWI_Enabled; }
            set { _MWI_Enabled = value; MarkColumnModified("MWI_Enabled"); }
        }

        private byte? _Instant_Msg_Enabled;
        [Column("Instant_Msg_Enabled")]
        public byte? Instant_Msg_Enabled
        {
            get { return _Instant_Msg_Enabled; }
            set { _Instant_Msg_Enabled = value; MarkColumnModified("Instant_Msg_Enabled"); }
        }

        private byte? _Show_Missed_Call;
        [Column("Show_Missed_Call")]
        public byte? Show_Missed_Call
        {
            get { return _Show_Missed_Call; }
            set { _Show_Missed_Call = value; MarkColumnModified("Show_Missed_Call"); }
        }

        private byte? _One_Touch_VM;
        [Column("One_Touch_VM")]
        public byte? One_Touch_VM
        {
            get { return _One_Touch_VM; }
            set { _One_Touch_VM = value; MarkColumnModified("One_Touch_VM"); }
        }

        /// <summary>
        /// The override columns and Server_Certificate_Validation are independent nullable bytes,
        /// and no rule here ties one to another.
        /// </summary>
        private byte? _Override_Server_Certificate_Validation;
        [Column("Override_Server_Certificate_Validation")]
        public byte? Override_Server_Certificate_Validation
        {
            get { return _Override_Server_Certificate_Validation; }
            set { _Override_Server_Certificate_Validation = value; MarkColumnModified("Override_Server_Certificate_Validation"); }
        }

        private byte? _Server_Certificate_Validation;
        [Column("Server_Certificate_Validation")]
        public byte? Server_Certificate_Validation
        {
            get { return _Server_Certificate_Validation; }
            set { _Server_Certificate_Validation = value; MarkColumnModified("Server_Certificate_Validation"); }
        }

        private byte? _Override_System_Certificate_From_Phone;
        [Column("Override_System_Certificate_From_Phone")]
        public byte? Override_System_Certificate_From_Phone
        {
            get { return _Override_System_Certificate_From_Phone; }
            set { _Override_System_Certificate_From_Phone = value; MarkColumnModified("Override_System_Certificate_From_Phone"); }
        }

        /// <summary>
        /// Certificate content is held as a string, and this class neither decodes nor validates
        /// it.
        /// </summary>
        private string _Phone_Certificate;
        [Column("Phone_Certificate")]
        public string Phone_Certificate
        {
            get { return _Phone_Certificate; }
            set { _Phone_Certificate = value; MarkColumnModified("Phone_Certificate"); }
        }

        /// <summary>
        /// The URL columns are plain strings, and the setters accept any text.
        /// </summary>
        private string _Service_URL;
        [Column("Service_URL")]
        public string Service_URL
        {
            get { return _Service_URL; }
            set { _Service_URL = value; MarkColumnModified("Service_URL"); }
        }

        private string _Corporate_Directory_URL;
        [Column("Corporate_Directory_URL")]
        public string Corporate_Directory_URL
        {
            get { return _Corporate_Directory_URL; }
            set { _Corporate_Directory_URL = value; MarkColumnModified("Corporate_Directory_URL"); }
        }

        private string _Idle_Screen_URL;
        [Column("Idle_Screen_URL")]
        public string Idle_Screen_URL
        {
            get { return _Idle_Screen_URL; }
            set { _Idle_Screen_URL = value; MarkColumnModified("Idle_Screen_URL"); }
        }

        /// <summary>
        /// A string rather than a number, so any text fits here and numeric use needs parsing by
        /// whatever reads it.
        /// </summary>
        private string _Refresh_Rate;
        [Column("Refresh_Rate")]
        public string Refresh_Rate
        {
            get { return _Refresh_Rate; }
            set { _Refresh_Rate = value; MarkColumnModified("Refresh_Rate"); }
        }

        /// <summary>
        /// A nullable byte: the timer is either null or a value from 0 to 255.
        /// </summary>
        private byte? _SMP_Out_Of_Range_Timer;
        [Column("SMP_Out_Of_Range_Timer")]
        public byte? SMP_Out_Of_Range_Timer
        {
            get { return _SMP_Out_Of_Range_Timer; }
            set { _SMP_Out_Of_Range_Timer = value; MarkColumnModified("SMP_Out_Of_Range_Timer"); }
        }
    }
}

/*
 * Maps rows of BulkImportCALTETIX3CPhone, each carrying the columns of one phone entry: status and
 * notes, template, directory number, MAC address and button data, owner and billing links,
 * location, the CALTETIX_ names and port, and GUIDs tying it to a bulk import project and file and
 * to an imported record, configured set and data change. Only GUID, Import_Status and
 * BulkImportProjectGUID have non-nullable types; the other GUIDs, numbers, flags and dates are
 * nullable, so a partly filled row can be held. The constructor generates GUID, and each setter
 * stores its value and then passes the column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The primary key is GUID with AutoIncrement off, so the value set in the constructor is what
    /// an insert uses unless the caller replaces it.
    /// </summary>
    [Serializable]
    [TableName("BulkImportCALTETIX3CPhone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportCALTETIX3CPhone : CairsDBRecord<BulkImportCALTETIX3CPhone>
    {
        /// <summary>
        /// Assigning through the property marks GUID as modified from the start; if a mapper builds
        /// an instance through this constructor and then sets loaded values, the generated GUID is
        /// replaced by the stored one.
        /// </summary>
        public BulkImportCALTETIX3CPhone()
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
        /// A non-nullable byte, so a new row starts at 0 until set; this class gives no meaning to
        /// its values.
        /// </summary>
        private byte _Import_Status;
        [Column("Import_Status")]
        public byte Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        /// <summary>
        /// Free text whose length nothing here limits.
        /// </summary>
        private string _Import_Process_Notes;
        [Column("Import_Process_Notes")]
        public string Import_Process_Notes
        {
            get { return _Import_Process_Notes; }
            set { _Import_Process_Notes = value; MarkColumnModified("Import_Process_Notes"); }
        }

        private System.Guid? _StandardSetTemplateGUID;
        [Column("StandardSetTemplateGUID")]
        public System.Guid? StandardSetTemplateGUID
        {
            get { return _StandardSetTemplateGUID; }
            set { _StandardSetTemplateGUID = value; MarkColumnModified("StandardSetTemplateGUID"); }
        }

        /// <summary>
        /// The directory number and MAC address are kept as strings exactly as given; no format
        /// such as a fixed digit count or a separator style is checked here.
        /// </summary>
        private string _Standard_Directory_Number;
        [Column("Standard_Directory_Number")]
        public string Standard_Directory_Number
        {
            get { return _Standard_Directory_Number; }
            set { _Standard_Directory_Number = value; MarkColumnModified("Standard_Directory_Number"); }
        }

        private string _MAC_Address;
        [Column("MAC_Address")]
        public string MAC_Address
        {
            get { return _MAC_Address; }
            set { _MAC_Address = value; MarkColumnModified("MAC_Address"); }
        }

        /// <summary>
        /// Button_Number is a nullable short, so it spans -32768 to 32767 or is null, and
        /// Is_Primary is a nullable bool with three states: true, false and unset.
        /// </summary>
        private short? _Button_Number;
        [Column("Button_Number")]
        public short? Button_Number
        {
            get { return _Button_Number; }
            set { _Button_Number = value; MarkColumnModified("Button_Number"); }
        }

        private bool? _Is_Primary;
        [Column("Is_Primary")]
        public bool? Is_Primary
        {
            get { return _Is_Primary; }
            set { _Is_Primary = value; MarkColumnModified("Is_Primary"); }
        }

        /// <summary>
        /// SiteGUID through AccountGUID are all nullable, so the row can be held before any of them
        /// is filled.
        /// </summary>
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

        private System.Guid? _SubscriberGUID;
        [Column("SubscriberGUID")]
        public System.Guid? SubscriberGUID
        {
            get { return _SubscriberGUID; }
            set { _SubscriberGUID = value; MarkColumnModified("SubscriberGUID"); }
        }

        private System.Guid? _CustomerCodeGUID;
        [Column("CustomerCodeGUID")]
        public System.Guid? CustomerCodeGUID
        {
            get { return _CustomerCodeGUID; }
            set { _CustomerCodeGUID = value; MarkColumnModified("CustomerCodeGUID"); }
        }

        private System.Guid? _AccountGUID;
        [Column("AccountGUID")]
        public System.Guid? AccountGUID
        {
            get { return _AccountGUID; }
            set { _AccountGUID = value; MarkColumnModified("AccountGUID"); }
        }

        /// <summary>
        /// Both billing dates are nullable here, unlike the non-nullable start date in
        /// BulkAssignedAccountChange, and the class does not check their order.
        /// </summary>
        private System.DateTime? _Billing_Start_Date;
        [Column("Billing_Start_Date")]
        public System.DateTime? Billing_Start_Date
        {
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

        /// <summary>
        /// BuildingGUID is nullable, and Floor, Room and Jack are plain strings; nothing here
        /// enforces any link between them.
        /// </summary>
        private System.Guid? _BuildingGUID;
        [Column("BuildingGUID")]
        public System.Guid? BuildingGUID
        {
            get { return _BuildingGUID; }
            set { _BuildingGUID = value; MarkColumnModified("BuildingGUID"); }
        }

        private string _Floor;
        [Column("Floor")]
        public string Floor
        {
            get { return _Floor; }
            set { _Floor = value; MarkColumnModified("Floor"); }
        }

        private string _Room;
        [Column("Room")]
        public string Room
        {
            get { return _Room; }
            set { _Room = value; MarkColumnModified("Room"); }
        }

        private string _Jack;
        [Column("Jack")]
        public string Jack
        {
            get { return _Jack; }
            set { _Jack = value; MarkColumnModified("Jack"); }
        }

        /// <summary>
        /// The CALTETIX_ columns hold name, domain, mailbox, station and device strings plus a
        /// port; CALTETIX_Port is the only numeric one among them.
        /// </summary>
        private string _CALTETIX_Address_First_Name;
        [Column("CALTETIX_Address_First_Name")]
        public string CALTETIX_Address_First_Name
        {
            get { return _CALTETIX_Address_First_Name; }
            set { _CALTETIX_Address_First_Name = value; MarkColumnModified("CALTETIX_Address_First_Name"); }
        }

        private string _CALTETIX_Address_Last_Name;
        [Column("CALTETIX_Address_Last_Name")]
        public string CALTETIX_Address_Last_Name
        {
            get { return _CALTETIX_Address_Last_Name; }
            set { _CALTETIX_Address_Last_Name = value; MarkColumnModified("CALTETIX_Address_Last_Name"); }
        }

        private string _CALTETIX_User_Domain_Name;
        [Column("CALTETIX_User_Domain_Name")]
        public string CALTETIX_User_Domain_Name
        {
            get { return _CALTETIX_User_Domain_Name; }
            set { _CALTETIX_User_Domain_Name = value; MarkColumnModified("CALTETIX_User_Domain_Name"); }
        }

        private string _CALTETIX_Address_Mailbox_Name;
        [Column("CALTETIX_Address_Mailbox_Name")]
        public string CALTETIX_Address_Mailbox_Name
        {
            get { return _CALTETIX_Address_Mailbox_Name; }
            set { _CALTETIX_Address_Mailbox_Name = value; MarkColumnModified("CALTETIX_Address_Mailbox_Name"); }
        }

        /// <summary>
        /// A nullable int, so a missing port is null rather than 0.
        /// </summary>
        private int? _CALTETIX_Port;
        [Column("CALTETIX_Port")]
        public int? CALTETIX_Port
        {
            get { return _CALTETIX_Port; }
            set { _CALTETIX_Port = value; MarkColumnModified("CALTETIX_Port"); }
        }

        private string _CALTETIX_Station_Name;
        [Column("CALTETIX_Station_Name")]
        public string CALTETIX_Station_Name
        {
            get { return _CALTETIX_Station_Name; }
            set { _CALTETIX_Station_Name = value; MarkColumnModified("CALTETIX_Station_Name"); }
        }

        private string _CALTETIX_Device_Name;
        [Column("CALTETIX_Device_Name")]
        public string CALTETIX_Device_Name
        {
            get { return _CALTETIX_Device_Name; }
            set { _CALTETIX_Device_Name = value; MarkColumnModified("CALTETIX_Device_Name"); }
        }

        /// <summary>
        /// The only non-nullable link column, so a row that is never assigned a project holds
        /// Guid.Empty rather than null.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// BulkImportFileGUID and the three GUIDs after it are nullable and can stay null on a row
        /// until they are set.
        /// </summary>
        private System.Guid? _BulkImportFileGUID;
        [Column("BulkImportFileGUID")]
        public System.Guid? BulkImportFileGUID
        {
            get { return _BulkImportFileGUID; }
            set { _BulkImportFileGUID = value; MarkColumnModified("BulkImportFileGUID"); }
        }

        private System.Guid? _ImportedRecordGUID;
        [Column("ImportedRecordGUID")]
        public System.Guid? ImportedRecordGUID
        {
            get { return _ImportedRecordGUID; }
            set { _ImportedRecordGUID = value; MarkColumnModified("ImportedRecordGUID"); }
        }

        private System.Guid? _ConfiguredSetGUID;
        [Column("ConfiguredSetGUID")]
        public System.Guid? ConfiguredSetGUID
        {
            get { return _ConfiguredSetGUID; }
            set { _ConfiguredSetGUID = value; MarkColumnModified("ConfiguredSetGUID"); }
        }

        /// <summary>
        /// Uses the same column name that BulkEditDataChangeAssoc pairs with a bulk edit GUID, but
        /// here it is held as nullable.
        /// </summary>
        private System.Guid? _SystemDataChangeGUID;
        [Column("SystemDataChangeGUID")]
        public System.Guid? SystemDataChangeGUID
        {
            get { return _SystemDataChangeGUID; }
            set { _SystemDataChangeGUID = value; MarkColumnModified("SystemDataChangeGUID"); }
        }
    }
}

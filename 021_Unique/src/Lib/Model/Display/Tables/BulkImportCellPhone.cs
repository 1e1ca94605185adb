/*
 * Maps one row of the BulkImportCellPhone table onto a mutable object whose properties are read
 * and written by the NPoco-style mapper through their [Column] names. Each property wraps a
 * private backing field, and every setter stores the value and then reports the same column name
 * to the inherited MarkColumnModified. The constructor is the only place that assigns a value on
 * its own: it gives each new instance a fresh GUID key. The class holds no logic of its own.
 * Parsing, validation and checks between columns are not done here, so any value the property type
 * allows is accepted as given.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// The table name, a client-supplied primary key (AutoIncrement = false, so the database does
    /// not generate GUID) and ExplicitColumns are declared here. Under ExplicitColumns only members
    /// carrying [Column] are mapped. The private backing fields have no attribute, so they are
    /// never treated as columns. For serializers that honour [Serializable] by copying fields, such
    /// as BinaryFormatter, those backing fields are what gets written, and restoring them bypasses
    /// the setters and MarkColumnModified.
    /// </summary>
    [Serializable]
    [TableName("BulkImportCellPhone")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class BulkImportCellPhone : CairsDBRecord<BulkImportCellPhone>
    {
        public BulkImportCellPhone()
        {
            // The key is not auto-incremented, so each new instance needs its own value, and
            // Guid.NewGuid supplies a random one. The assignment goes through the property setter,
            // so GUID is already reported to MarkColumnModified when construction ends. No other
            // setter runs here. Every other property keeps its type's default (null, or 0 for the
            // byte Import_Status) until it is assigned.
            GUID = Guid.NewGuid();
        }

        /// <summary>
        /// This is the primary key column. Assigning GUID after construction replaces the generated
        /// value, and the change is reported like any other column.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // All setters in this class follow the same shape: store the field, then pass
            // MarkColumnModified the literal that matches the property's [Column] name. When
            // renaming a column, change both strings together. No setter compares the new value
            // with the old one, so assigning an equal value still calls MarkColumnModified.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Import_Status is a non-nullable byte, so it can only hold 0 to 255 and can never be
        /// null. On a new instance it reads 0 without having been reported as modified.
        /// </summary>
        private byte _Import_Status;
        [Column("Import_Status")]
        public byte Import_Status
        {
            get { return _Import_Status; }
            set { _Import_Status = value; MarkColumnModified("Import_Status"); }
        }

        private string _Import_Process_Notes;
        [Column("Import_Process_Notes")]
        public string Import_Process_Notes
        {
            get { return _Import_Process_Notes; }
            set { _Import_Process_Notes = value; MarkColumnModified("Import_Process_Notes"); }
        }

        /// <summary>
        /// Telephone_Number is kept as a string, so formatting characters and leading zeros survive
        /// exactly as supplied. For example, "(555) 010-0000" is stored unchanged, and no
        /// normalisation happens in this class.
        /// </summary>
        private string _Telephone_Number;
        [Column("Telephone_Number")]
        public string Telephone_Number
        {
            get { return _Telephone_Number; }
            set { _Telephone_Number = value; MarkColumnModified("Telephone_Number"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private System.Guid? _CellPhoneTypeGUID;
        [Column("CellPhoneTypeGUID")]
        public System.Guid? CellPhoneTypeGUID
        {
            get { return _CellPhoneTypeGUID; }
            set { _CellPhoneTypeGUID = value; MarkColumnModified("CellPhoneTypeGUID"); }
        }

        private string _Sim_Number;
        [Column("Sim_Number")]
        public string Sim_Number
        {
            get { return _Sim_Number; }
            set { _Sim_Number = value; MarkColumnModified("Sim_Number"); }
        }

        /// <summary>
        /// PIN_Number is a string rather than a number, so a value such as "0042" keeps its leading
        /// zeros instead of becoming 42.
        /// </summary>
        private string _PIN_Number;
        [Column("PIN_Number")]
        public string PIN_Number
        {
            get { return _PIN_Number; }
            set { _PIN_Number = value; MarkColumnModified("PIN_Number"); }
        }

        /// <summary>
        /// Vendor and Service_Provider are nullable Guid columns, like the *GUID columns, even
        /// though their names have no GUID suffix. A null value stands for no value.
        /// </summary>
        private System.Guid? _Vendor;
        [Column("Vendor")]
        public System.Guid? Vendor
        {
            get { return _Vendor; }
            set { _Vendor = value; MarkColumnModified("Vendor"); }
        }

        private System.Guid? _Service_Provider;
        [Column("Service_Provider")]
        public System.Guid? Service_Provider
        {
            get { return _Service_Provider; }
            set { _Service_Provider = value; MarkColumnModified("Service_Provider"); }
        }

        /// <summary>
        /// Publishing_Option is a nullable byte: either null or a value from 0 to 255. This is
        /// unlike Import_Status, which always has a value.
        /// </summary>
        private byte? _Publishing_Option;
        [Column("Publishing_Option")]
        public byte? Publishing_Option
        {
            get { return _Publishing_Option; }
            set { _Publishing_Option = value; MarkColumnModified("Publishing_Option"); }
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
        /// Billing_Start_Date and Billing_End_Date are set independently. This class does not
        /// relate the two dates to each other, and no time zone or DateTime.Kind conversion is
        /// applied.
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

        private string _End_User;
        [Column("End_User")]
        public string End_User
        {
            get { return _End_User; }
            set { _End_User = value; MarkColumnModified("End_User"); }
        }

        private string _Job_Title;
        [Column("Job_Title")]
        public string Job_Title
        {
            get { return _Job_Title; }
            set { _Job_Title = value; MarkColumnModified("Job_Title"); }
        }

        private string _Order_Number;
        [Column("Order_Number")]
        public string Order_Number
        {
            get { return _Order_Number; }
            set { _Order_Number = value; MarkColumnModified("Order_Number"); }
        }

        private string _Purchase_Order_Number;
        [Column("Purchase_Order_Number")]
        public string Purchase_Order_Number
        {
            get { return _Purchase_Order_Number; }
            set { _Purchase_Order_Number = value; MarkColumnModified("Purchase_Order_Number"); }
        }

        private System.DateTime? _Cell_Phone_Install_Date;
        [Column("Cell_Phone_Install_Date")]
        public System.DateTime? Cell_Phone_Install_Date
        {
            get { return _Cell_Phone_Install_Date; }
            set { _Cell_Phone_Install_Date = value; MarkColumnModified("Cell_Phone_Install_Date"); }
        }

        private string _Purchase_Tracking_Number;
        [Column("Purchase_Tracking_Number")]
        public string Purchase_Tracking_Number
        {
            get { return _Purchase_Tracking_Number; }
            set { _Purchase_Tracking_Number = value; MarkColumnModified("Purchase_Tracking_Number"); }
        }

        private string _Tariff;
        [Column("Tariff")]
        public string Tariff
        {
            get { return _Tariff; }
            set { _Tariff = value; MarkColumnModified("Tariff"); }
        }

        /// <summary>
        /// Cell_Misc_1 through Cell_Misc_15 are fifteen string columns that all follow the same
        /// pattern. This class does nothing to tell them apart. Adding a sixteenth column needs its
        /// own field, a [Column] attribute and a matching MarkColumnModified literal.
        /// </summary>
        private string _Cell_Misc_1;
        [Column("Cell_Misc_1")]
        public string Cell_Misc_1
        {
            get { return _Cell_Misc_1; }
            set { _Cell_Misc_1 = value; MarkColumnModified("Cell_Misc_1"); }
        }

        private string _Cell_Misc_2;
        [Column("Cell_Misc_2")]
        public string Cell_Misc_2
        {
            get { return _Cell_Misc_2; }
            set { _Cell_Misc_2 = value; MarkColumnModified("Cell_Misc_2"); }
        }

        private string _Cell_Misc_3;
        [Column("Cell_Misc_3")]
        public string Cell_Misc_3
        {
            get { return _Cell_Misc_3; }
            set { _Cell_Misc_3 = value; MarkColumnModified("Cell_Misc_3"); }
        }

        private string _Cell_Misc_4;
        [Column("Cell_Misc_4")]
        public string Cell_Misc_4
        {
            get { return _Cell_Misc_4; }
            set { _Cell_Misc_4 = value; MarkColumnModified("Cell_Misc_4"); }
        }

        private string _Cell_Misc_5;
        [Column("Cell_Misc_5")]
        public string Cell_Misc_5
        {
            get { return _Cell_Misc_5; }
            set { _Cell_Misc_5 = value; MarkColumnModified("Cell_Misc_5"); }
        }

        private string _Cell_Misc_6;
        [Column("Cell_Misc_6")]
        public string Cell_Misc_6
        {
            get { return _Cell_Misc_6; }
            set { _Cell_Misc_6 = value; MarkColumnModified("Cell_Misc_6"); }
        }

        private string _Cell_Misc_7;
        [Column("Cell_Misc_7")]
        public string Cell_Misc_7
        {
            get { return _Cell_Misc_7; }
            set { _Cell_Misc_7 = value; MarkColumnModified("Cell_Misc_7"); }
        }

        private string _Cell_Misc_8;
        [Column("Cell_Misc_8")]
        public string Cell_Misc_8
        {
            get { return _Cell_Misc_8; }
            set { _Cell_Misc_8 = value; MarkColumnModified("Cell_Misc_8"); }
        }

        private string _Cell_Misc_9;
        [Column("Cell_Misc_9")]
        public string Cell_Misc_9
        {
            get { return _Cell_Misc_9; }
            set { _Cell_Misc_9 = value; MarkColumnModified("Cell_Misc_9"); }
        }

        private string _Cell_Misc_10;
        [Column("Cell_Misc_10")]
        public string Cell_Misc_10
        {
            get { return _Cell_Misc_10; }
            set { _Cell_Misc_10 = value; MarkColumnModified("Cell_Misc_10"); }
        }

        private string _Cell_Misc_11;
        [Column("Cell_Misc_11")]
        public string Cell_Misc_11
        {
            get { return _Cell_Misc_11; }
            set { _Cell_Misc_11 = value; MarkColumnModified("Cell_Misc_11"); }
        }

        private string _Cell_Misc_12;
        [Column("Cell_Misc_12")]
        public string Cell_Misc_12
        {
            get { return _Cell_Misc_12; }
            set { _Cell_Misc_12 = value; MarkColumnModified("Cell_Misc_12"); }
        }

        private string _Cell_Misc_13;
        [Column("Cell_Misc_13")]
        public string Cell_Misc_13
        {
            get { return _Cell_Misc_13; }
            set { _Cell_Misc_13 = value; MarkColumnModified("Cell_Misc_13"); }
        }

        private string _Cell_Misc_14;
        [Column("Cell_Misc_14")]
        public string Cell_Misc_14
        {
            get { return _Cell_Misc_14; }
            set { _Cell_Misc_14 = value; MarkColumnModified("Cell_Misc_14"); }
        }

        private string _Cell_Misc_15;
        [Column("Cell_Misc_15")]
        public string Cell_Misc_15
        {
            get { return _Cell_Misc_15; }
            set { _Cell_Misc_15 = value; MarkColumnModified("Cell_Misc_15"); }
        }

        /// <summary>
        /// Cell_Date_1 through Cell_Date_5 are five nullable DateTime columns, and each one is
        /// independent of the others.
        /// </summary>
        private System.DateTime? _Cell_Date_1;
        [Column("Cell_Date_1")]
        public System.DateTime? Cell_Date_1
        {
            get { return _Cell_Date_1; }
            set { _Cell_Date_1 = value; MarkColumnModified("Cell_Date_1"); }
        }

        private System.DateTime? _Cell_Date_2;
        [Column("Cell_Date_2")]
        public System.DateTime? Cell_Date_2
        {
            get { return _Cell_Date_2; }
            set { _Cell_Date_2 = value; MarkColumnModified("Cell_Date_2"); }
        }

        private System.DateTime? _Cell_Date_3;
        [Column("Cell_Date_3")]
        public System.DateTime? Cell_Date_3
        {
            get { return _Cell_Date_3; }
            set { _Cell_Date_3 = value; MarkColumnModified("Cell_Date_3"); }
        }

        private System.DateTime? _Cell_Date_4;
        [Column("Cell_Date_4")]
        public System.DateTime? Cell_Date_4
        {
            get { return _Cell_Date_4; }
            set { _Cell_Date_4 = value; MarkColumnModified("Cell_Date_4"); }
        }

        private System.DateTime? _Cell_Date_5;
        [Column("Cell_Date_5")]
        public System.DateTime? Cell_Date_5
        {
            get { return _Cell_Date_5; }
            set { _Cell_Date_5 = value; MarkColumnModified("Cell_Date_5"); }
        }

        /// <summary>
        /// BulkImportProjectGUID is a non-nullable Guid, unlike the nullable BulkImportFileGUID and
        /// ImportedRecordGUID below. It cannot express "no value", and the constructor does not
        /// assign it, so callers set it themselves.
        /// </summary>
        private System.Guid _BulkImportProjectGUID;
        [Column("BulkImportProjectGUID")]
        public System.Guid BulkImportProjectGUID
        {
            get { return _BulkImportProjectGUID; }
            set { _BulkImportProjectGUID = value; MarkColumnModified("BulkImportProjectGUID"); }
        }

        /// <summary>
        /// BulkImportFileGUID is a nullable Guid, so a null here stands for no value.
        /// </summary>
        private System.Guid? _BulkImportFileGUID;
        [Column("BulkImportFileGUID")]
        public System.Guid? BulkImportFileGUID
        {
            get { return _BulkImportFileGUID; }
            set { _BulkImportFileGUID = value; MarkColumnModified("BulkImportFileGUID"); }
        }

        /// <summary>
        /// ImportedRecordGUID is a nullable Guid that nothing in this class assigns. It stays null
        /// until a caller or the mapper sets it.
        /// </summary>
        private System.Guid? _ImportedRecordGUID;
        [Column("ImportedRecordGUID")]
        public System.Guid? ImportedRecordGUID
        {
            get { return _ImportedRecordGUID; }
            set { _ImportedRecordGUID = value; MarkColumnModified("ImportedRecordGUID"); }
        }
    }
}

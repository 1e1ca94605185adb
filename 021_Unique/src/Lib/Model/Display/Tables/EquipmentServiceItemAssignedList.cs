/*
 * Maps rows of EquipmentServiceItemAssignedList. Its columns join item fields, such as
 * Serial_Number, Property_Identifier and Item_Miscellaneous_1 to 5, with assignment and billing
 * fields that largely repeat those of EquipmentServiceBilledRecurringHistory. Each property stores
 * into its private field and then passes its column name to MarkColumnModified, without comparing
 * against the old value. The class only holds values. Per-unit and total costs, adjusted costs,
 * policy bytes and their Default_ counterparts sit side by side, and no property reads another, so
 * whoever fills the object has to keep any relation between them.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// No PrimaryKey is declared, and several Guid columns appear, including GUID,
    /// BilledAssignmentGUID and EquipmentServiceItemGUID. The class itself does not say which of
    /// them identifies a row.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceItemAssignedList")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemAssignedList : CairsDBRecord<EquipmentServiceItemAssignedList>
    {
        /// <summary>
        /// EquipmentServiceTypeGUID, EquipmentServiceMainGUID and PartNameGUID are non-nullable, so
        /// each reads as the Guid type's default on a new instance rather than null.
        /// </summary>
        private System.Guid _EquipmentServiceTypeGUID;
        [Column("EquipmentServiceTypeGUID")]
        public System.Guid EquipmentServiceTypeGUID
        {
            get { return _EquipmentServiceTypeGUID; }
            set { _EquipmentServiceTypeGUID = value; MarkColumnModified("EquipmentServiceTypeGUID"); }
        }

        /// <summary>
        /// Inventory_Policy and Return_Policy are non-nullable bytes that read 0 on a new instance,
        /// whereas the billing policy bytes further down are nullable. The class attaches no
        /// meaning to any of these codes.
        /// </summary>
        private byte _Inventory_Policy;
        [Column("Inventory_Policy")]
        public byte Inventory_Policy
        {
            get { return _Inventory_Policy; }
            set { _Inventory_Policy = value; MarkColumnModified("Inventory_Policy"); }
        }

        private byte _Return_Policy;
        [Column("Return_Policy")]
        public byte Return_Policy
        {
            get { return _Return_Policy; }
            set { _Return_Policy = value; MarkColumnModified("Return_Policy"); }
        }

        /// <summary>
        /// Is_Service_Type and Allow_Cost_Adjustment are plain flags. No setter here checks
        /// Allow_Cost_Adjustment before accepting an Adjusted_ cost.
        /// </summary>
        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        private bool _Allow_Cost_Adjustment;
        [Column("Allow_Cost_Adjustment")]
        public bool Allow_Cost_Adjustment
        {
            get { return _Allow_Cost_Adjustment; }
            set { _Allow_Cost_Adjustment = value; MarkColumnModified("Allow_Cost_Adjustment"); }
        }

        /// <summary>
        /// One_Time_Cost and Recurring_Cost are stored beside Total_One_Time_Cost and
        /// Total_Recurring_Cost with no arithmetic linking them. With One_Time_Cost 10 and Quantity
        /// 3, the object does not produce 30; Total_One_Time_Cost keeps whatever was assigned.
        /// </summary>
        private decimal? _One_Time_Cost;
        [Column("One_Time_Cost")]
        public decimal? One_Time_Cost
        {
            get { return _One_Time_Cost; }
            set { _One_Time_Cost = value; MarkColumnModified("One_Time_Cost"); }
        }

        private decimal? _Recurring_Cost;
        [Column("Recurring_Cost")]
        public decimal? Recurring_Cost
        {
            get { return _Recurring_Cost; }
            set { _Recurring_Cost = value; MarkColumnModified("Recurring_Cost"); }
        }

        /// <summary>
        /// The totals are nullable, so a missing total is null rather than 0.
        /// </summary>
        private decimal? _Total_One_Time_Cost;
        [Column("Total_One_Time_Cost")]
        public decimal? Total_One_Time_Cost
        {
            get { return _Total_One_Time_Cost; }
            set { _Total_One_Time_Cost = value; MarkColumnModified("Total_One_Time_Cost"); }
        }

        private decimal? _Total_Recurring_Cost;
        [Column("Total_Recurring_Cost")]
        public decimal? Total_Recurring_Cost
        {
            get { return _Total_Recurring_Cost; }
            set { _Total_Recurring_Cost = value; MarkColumnModified("Total_Recurring_Cost"); }
        }

        private System.Guid _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID
        {
            get { return _EquipmentServiceMainGUID; }
            set { _EquipmentServiceMainGUID = value; MarkColumnModified("EquipmentServiceMainGUID"); }
        }

        private System.Guid _PartNameGUID;
        [Column("PartNameGUID")]
        public System.Guid PartNameGUID
        {
            get { return _PartNameGUID; }
            set { _PartNameGUID = value; MarkColumnModified("PartNameGUID"); }
        }

        /// <summary>
        /// SiteGUID is nullable here, as it is in EquipmentServiceItem.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// BilledHistoryGUID is nullable, so a row may have none. Last_Recurring_Bill_Date is
        /// nullable too and is null when no date was loaded or set.
        /// </summary>
        private System.Guid? _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid? BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        private System.DateTime? _Last_Recurring_Bill_Date;
        [Column("Last_Recurring_Bill_Date")]
        public System.DateTime? Last_Recurring_Bill_Date
        {
            get { return _Last_Recurring_Bill_Date; }
            set { _Last_Recurring_Bill_Date = value; MarkColumnModified("Last_Recurring_Bill_Date"); }
        }

        /// <summary>
        /// TypeOfServiceGUID and DefaultTypeOfServiceGUID are two separate nullable values. Reading
        /// TypeOfServiceGUID never falls back to the default, so if only the default was set,
        /// TypeOfServiceGUID still returns null.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private System.Guid? _DefaultTypeOfServiceGUID;
        [Column("DefaultTypeOfServiceGUID")]
        public System.Guid? DefaultTypeOfServiceGUID
        {
            get { return _DefaultTypeOfServiceGUID; }
            set { _DefaultTypeOfServiceGUID = value; MarkColumnModified("DefaultTypeOfServiceGUID"); }
        }

        /// <summary>
        /// Each policy byte, Zero_Cost, Vendor_Import_Charge and System_Charge, has a Default_
        /// twin, making six nullable bytes in all. As with the service type, a null policy does not
        /// take its Default_ value inside this class.
        /// </summary>
        private byte? _Zero_Cost_Billing_Policy;
        [Column("Zero_Cost_Billing_Policy")]
        public byte? Zero_Cost_Billing_Policy
        {
            get { return _Zero_Cost_Billing_Policy; }
            set { _Zero_Cost_Billing_Policy = value; MarkColumnModified("Zero_Cost_Billing_Policy"); }
        }

        private byte? _Default_Zero_Cost_Billing_Policy;
        [Column("Default_Zero_Cost_Billing_Policy")]
        public byte? Default_Zero_Cost_Billing_Policy
        {
            get { return _Default_Zero_Cost_Billing_Policy; }
            set { _Default_Zero_Cost_Billing_Policy = value; MarkColumnModified("Default_Zero_Cost_Billing_Policy"); }
        }

        private byte? _Vendor_Import_Charge_Billing_Policy;
        [Column("Vendor_Import_Charge_Billing_Policy")]
        public byte? Vendor_Import_Charge_Billing_Policy
        {
            get { return _Vendor_Import_Charge_Billing_Policy; }
            set { _Vendor_Import_Charge_Billing_Policy = value; MarkColumnModified("Vendor_Import_Charge_Billing_Policy"); }
        }

        private byte? _System_Charge_Billing_Policy;
        [Column("System_Charge_Billing_Policy")]
        public byte? System_Charge_Billing_Policy
        {
            get { return _System_Charge_Billing_Policy; }
            set { _System_Charge_Billing_Policy = value; MarkColumnModified("System_Charge_Billing_Policy"); }
        }

        private byte? _Default_Vendor_Import_Charge_Billing_Policy;
        [Column("Default_Vendor_Import_Charge_Billing_Policy")]
        public byte? Default_Vendor_Import_Charge_Billing_Policy
        {
            get { return _Default_Vendor_Import_Charge_Billing_Policy; }
            set { _Default_Vendor_Import_Charge_Billing_Policy = value; MarkColumnModified("Default_Vendor_Import_Charge_Billing_Policy"); }
        }

        private byte? _Default_System_Charge_Billing_Policy;
        [Column("Default_System_Charge_Billing_Policy")]
        public byte? Default_System_Charge_Billing_Policy
        {
            get { return _Default_System_Charge_Billing_Policy; }
            set { _Default_System_Charge_Billing_Policy = value; MarkColumnModified("Default_System_Charge_Billing_Policy"); }
        }

        /// <summary>
        /// Serial_Number and Property_Identifier are strings that default to null, and the class
        /// does not check their format.
        /// </summary>
        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Property_Identifier;
        [Column("Property_Identifier")]
        public string Property_Identifier
        {
            get { return _Property_Identifier; }
            set { _Property_Identifier = value; MarkColumnModified("Property_Identifier"); }
        }

        /// <summary>
        /// GUID, BilledAssignmentGUID and EquipmentServiceItemGUID are non-nullable Guids assigned
        /// only by callers. Unlike EquipmentServiceItem, this class has no constructor that
        /// generates GUID.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private System.Guid _BilledAssignmentGUID;
        [Column("BilledAssignmentGUID")]
        public System.Guid BilledAssignmentGUID
        {
            get { return _BilledAssignmentGUID; }
            set { _BilledAssignmentGUID = value; MarkColumnModified("BilledAssignmentGUID"); }
        }

        private System.Guid _EquipmentServiceItemGUID;
        [Column("EquipmentServiceItemGUID")]
        public System.Guid EquipmentServiceItemGUID
        {
            get { return _EquipmentServiceItemGUID; }
            set { _EquipmentServiceItemGUID = value; MarkColumnModified("EquipmentServiceItemGUID"); }
        }

        /// <summary>
        /// Item_Miscellaneous_1 to Item_Miscellaneous_5 are five numbered string columns. Their
        /// names differ from the Item_Information_1 to 4 columns of EquipmentServiceItem.
        /// </summary>
        private string _Item_Miscellaneous_1;
        [Column("Item_Miscellaneous_1")]
        public string Item_Miscellaneous_1
        {
            get { return _Item_Miscellaneous_1; }
            set { _Item_Miscellaneous_1 = value; MarkColumnModified("Item_Miscellaneous_1"); }
        }

        private string _Item_Miscellaneous_2;
        [Column("Item_Miscellaneous_2")]
        public string Item_Miscellaneous_2
        {
            get { return _Item_Miscellaneous_2; }
            set { _Item_Miscellaneous_2 = value; MarkColumnModified("Item_Miscellaneous_2"); }
        }

        private string _Item_Miscellaneous_3;
        [Column("Item_Miscellaneous_3")]
        public string Item_Miscellaneous_3
        {
            get { return _Item_Miscellaneous_3; }
            set { _Item_Miscellaneous_3 = value; MarkColumnModified("Item_Miscellaneous_3"); }
        }

        private string _Item_Miscellaneous_4;
        [Column("Item_Miscellaneous_4")]
        public string Item_Miscellaneous_4
        {
            get { return _Item_Miscellaneous_4; }
            set { _Item_Miscellaneous_4 = value; MarkColumnModified("Item_Miscellaneous_4"); }
        }

        private string _Item_Miscellaneous_5;
        [Column("Item_Miscellaneous_5")]
        public string Item_Miscellaneous_5
        {
            get { return _Item_Miscellaneous_5; }
            set { _Item_Miscellaneous_5 = value; MarkColumnModified("Item_Miscellaneous_5"); }
        }

        /// <summary>
        /// Install_Date is non-nullable and reads DateTime.MinValue until it is set, whereas
        /// Delete_Date is nullable, so only the delete date can be absent.
        /// </summary>
        private System.DateTime _Install_Date;
        [Column("Install_Date")]
        public System.DateTime Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        private System.DateTime? _Delete_Date;
        [Column("Delete_Date")]
        public System.DateTime? Delete_Date
        {
            get { return _Delete_Date; }
            set { _Delete_Date = value; MarkColumnModified("Delete_Date"); }
        }

        /// <summary>
        /// The Adjusted_ costs are independent nullable decimals. Assigning Adjusted_Recurring_Cost
        /// = 12.5 leaves Recurring_Cost and Total_Recurring_Cost as they were.
        /// </summary>
        private decimal? _Adjusted_One_Time_Cost;
        [Column("Adjusted_One_Time_Cost")]
        public decimal? Adjusted_One_Time_Cost
        {
            get { return _Adjusted_One_Time_Cost; }
            set { _Adjusted_One_Time_Cost = value; MarkColumnModified("Adjusted_One_Time_Cost"); }
        }

        private decimal? _Adjusted_Recurring_Cost;
        [Column("Adjusted_Recurring_Cost")]
        public decimal? Adjusted_Recurring_Cost
        {
            get { return _Adjusted_Recurring_Cost; }
            set { _Adjusted_Recurring_Cost = value; MarkColumnModified("Adjusted_Recurring_Cost"); }
        }

        /// <summary>
        /// Quantity is a nullable decimal and may be fractional. It is not used to derive any total
        /// here.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        /// <summary>
        /// TechnicianGUID and the work order, work package and vendor media import references below
        /// are nullable, and each can be null on its own.
        /// </summary>
        private System.Guid? _TechnicianGUID;
        [Column("TechnicianGUID")]
        public System.Guid? TechnicianGUID
        {
            get { return _TechnicianGUID; }
            set { _TechnicianGUID = value; MarkColumnModified("TechnicianGUID"); }
        }

        /// <summary>
        /// Location is a string that defaults to null. The same column name appears in
        /// EquipmentServiceBilledRecurringHistory.
        /// </summary>
        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        private System.Guid? _WorkOrderGUID;
        [Column("WorkOrderGUID")]
        public System.Guid? WorkOrderGUID
        {
            get { return _WorkOrderGUID; }
            set { _WorkOrderGUID = value; MarkColumnModified("WorkOrderGUID"); }
        }

        private System.Guid? _WorkPackageGUID;
        [Column("WorkPackageGUID")]
        public System.Guid? WorkPackageGUID
        {
            get { return _WorkPackageGUID; }
            set { _WorkPackageGUID = value; MarkColumnModified("WorkPackageGUID"); }
        }

        private System.Guid? _VendorMediaImportProjectGUID;
        [Column("VendorMediaImportProjectGUID")]
        public System.Guid? VendorMediaImportProjectGUID
        {
            get { return _VendorMediaImportProjectGUID; }
            set { _VendorMediaImportProjectGUID = value; MarkColumnModified("VendorMediaImportProjectGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjFileGUID;
        [Column("VendorMediaImportPrjFileGUID")]
        public System.Guid? VendorMediaImportPrjFileGUID
        {
            get { return _VendorMediaImportPrjFileGUID; }
            set { _VendorMediaImportPrjFileGUID = value; MarkColumnModified("VendorMediaImportPrjFileGUID"); }
        }

        private System.Guid? _VendorMediaImportPrjGroupGUID;
        [Column("VendorMediaImportPrjGroupGUID")]
        public System.Guid? VendorMediaImportPrjGroupGUID
        {
            get { return _VendorMediaImportPrjGroupGUID; }
            set { _VendorMediaImportPrjGroupGUID = value; MarkColumnModified("VendorMediaImportPrjGroupGUID"); }
        }

        /// <summary>
        /// Notes defaults to null. Every setter here reports its column, even when it is assigned
        /// null or an unchanged value.
        /// </summary>
        private string _Notes;
        [Column("Notes")]
        public string Notes
        {
            get { return _Notes; }
            set { _Notes = value; MarkColumnModified("Notes"); }
        }

        /// <summary>
        /// The imported foreign-currency costs are kept apart from the other costs, with no
        /// conversion between them, so any exchange-rate step happens outside this class.
        /// </summary>
        private decimal? _Imported_Foreign_Currency_One_Time_Cost;
        [Column("Imported_Foreign_Currency_One_Time_Cost")]
        public decimal? Imported_Foreign_Currency_One_Time_Cost
        {
            get { return _Imported_Foreign_Currency_One_Time_Cost; }
            set { _Imported_Foreign_Currency_One_Time_Cost = value; MarkColumnModified("Imported_Foreign_Currency_One_Time_Cost"); }
        }

        private decimal? _Imported_Foreign_Currency_Recurring_Cost;
        [Column("Imported_Foreign_Currency_Recurring_Cost")]
        public decimal? Imported_Foreign_Currency_Recurring_Cost
        {
            get { return _Imported_Foreign_Currency_Recurring_Cost; }
            set { _Imported_Foreign_Currency_Recurring_Cost = value; MarkColumnModified("Imported_Foreign_Currency_Recurring_Cost"); }
        }
    }
}

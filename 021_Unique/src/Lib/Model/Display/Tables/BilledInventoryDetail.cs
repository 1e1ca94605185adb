/*
 * Holds one row of BilledInventoryDetail, a wide flat record for one equipment or service item on
 * a billed history. It carries the billing account and fiscal period, one-time and recurring
 * charges with their mission-funded parts, and the recurring charge's own date range. It also
 * holds descriptive text about the item, site, order, building, organization, type of service and
 * vendor. There is no PrimaryKey and no constructor, so non-nullable Guids start as Guid.Empty and
 * nullable values start as null. Each setter stores the value and then passes its column name to
 * MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// With ExplicitColumns, only Column-tagged properties are mapped, which here covers every
    /// public property, so a new property needs its own Column attribute to be read or written.
    /// </summary>
    [Serializable]
    [TableName("BilledInventoryDetail")]
    [ExplicitColumns]
    [DisplayModel]
    public class BilledInventoryDetail : CairsDBRecord<BilledInventoryDetail>
    {
        /// <summary>
        /// GUID has no key attribute and is non-nullable; when unset, it is Guid.Empty.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// Account_Number is held as text alongside BillingAccountGUID, and nothing here keeps the
        /// two consistent.
        /// </summary>
        private string _Account_Number;
        [Column("Account_Number")]
        public string Account_Number
        {
            get { return _Account_Number; }
            set { _Account_Number = value; MarkColumnModified("Account_Number"); }
        }

        private System.Guid _BillingAccountGUID;
        [Column("BillingAccountGUID")]
        public System.Guid BillingAccountGUID
        {
            get { return _BillingAccountGUID; }
            set { _BillingAccountGUID = value; MarkColumnModified("BillingAccountGUID"); }
        }

        /// <summary>
        /// Fiscal_Month is a byte, so it holds 0 to 255 and cannot be negative; no narrower range
        /// is enforced here. Fiscal_Year below is a string, so the two have different types, and
        /// any combined period must be built by the caller.
        /// </summary>
        private byte _Fiscal_Month;
        [Column("Fiscal_Month")]
        public byte Fiscal_Month
        {
            get { return _Fiscal_Month; }
            set { _Fiscal_Month = value; MarkColumnModified("Fiscal_Month"); }
        }

        private string _Fiscal_Year;
        [Column("Fiscal_Year")]
        public string Fiscal_Year
        {
            get { return _Fiscal_Year; }
            set { _Fiscal_Year = value; MarkColumnModified("Fiscal_Year"); }
        }

        /// <summary>
        /// OrganizationGUID is nullable, while EquipmentServiceAssignedItemGUID and
        /// BilledHistoryGUID are not. Every instance therefore carries those two links, even if
        /// only as Guid.Empty.
        /// </summary>
        private System.Guid? _OrganizationGUID;
        [Column("OrganizationGUID")]
        public System.Guid? OrganizationGUID
        {
            get { return _OrganizationGUID; }
            set { _OrganizationGUID = value; MarkColumnModified("OrganizationGUID"); }
        }

        private System.Guid _EquipmentServiceAssignedItemGUID;
        [Column("EquipmentServiceAssignedItemGUID")]
        public System.Guid EquipmentServiceAssignedItemGUID
        {
            get { return _EquipmentServiceAssignedItemGUID; }
            set { _EquipmentServiceAssignedItemGUID = value; MarkColumnModified("EquipmentServiceAssignedItemGUID"); }
        }

        private System.Guid _BilledHistoryGUID;
        [Column("BilledHistoryGUID")]
        public System.Guid BilledHistoryGUID
        {
            get { return _BilledHistoryGUID; }
            set { _BilledHistoryGUID = value; MarkColumnModified("BilledHistoryGUID"); }
        }

        /// <summary>
        /// The four charges are decimal?, where null means no amount and is distinct from 0. Lifted
        /// arithmetic gives null if any operand is null; for example, a One_Time_Charge of 12.50
        /// plus a null Recurring_Charge is null.
        /// </summary>
        private decimal? _One_Time_Charge;
        [Column("One_Time_Charge")]
        public decimal? One_Time_Charge
        {
            get { return _One_Time_Charge; }
            set { _One_Time_Charge = value; MarkColumnModified("One_Time_Charge"); }
        }

        private decimal? _Mission_Funded_One_Time_Charge;
        [Column("Mission_Funded_One_Time_Charge")]
        public decimal? Mission_Funded_One_Time_Charge
        {
            get { return _Mission_Funded_One_Time_Charge; }
            set { _Mission_Funded_One_Time_Charge = value; MarkColumnModified("Mission_Funded_One_Time_Charge"); }
        }

        private decimal? _Recurring_Charge;
        [Column("Recurring_Charge")]
        public decimal? Recurring_Charge
        {
            get { return _Recurring_Charge; }
            set { _Recurring_Charge = value; MarkColumnModified("Recurring_Charge"); }
        }

        private decimal? _Mission_Funded_Recurring_Charge;
        [Column("Mission_Funded_Recurring_Charge")]
        public decimal? Mission_Funded_Recurring_Charge
        {
            get { return _Mission_Funded_Recurring_Charge; }
            set { _Mission_Funded_Recurring_Charge = value; MarkColumnModified("Mission_Funded_Recurring_Charge"); }
        }

        /// <summary>
        /// The recurring charge has its own nullable From and To dates, separate from any bill
        /// period. Nothing here requires both to be set together or to be in order.
        /// </summary>
        private System.DateTime? _Bill_From_Date_For_Recurring_Charge;
        [Column("Bill_From_Date_For_Recurring_Charge")]
        public System.DateTime? Bill_From_Date_For_Recurring_Charge
        {
            get { return _Bill_From_Date_For_Recurring_Charge; }
            set { _Bill_From_Date_For_Recurring_Charge = value; MarkColumnModified("Bill_From_Date_For_Recurring_Charge"); }
        }

        private System.DateTime? _Bill_To_Date_For_Recurring_Charge;
        [Column("Bill_To_Date_For_Recurring_Charge")]
        public System.DateTime? Bill_To_Date_For_Recurring_Charge
        {
            get { return _Bill_To_Date_For_Recurring_Charge; }
            set { _Bill_To_Date_For_Recurring_Charge = value; MarkColumnModified("Bill_To_Date_For_Recurring_Charge"); }
        }

        /// <summary>
        /// The name, description, part name and type strings are free text and are null until
        /// assigned.
        /// </summary>
        private string _Equipment_or_Service_Name;
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        private string _Equipment_or_Service_Description;
        [Column("Equipment_or_Service_Description")]
        public string Equipment_or_Service_Description
        {
            get { return _Equipment_or_Service_Description; }
            set { _Equipment_or_Service_Description = value; MarkColumnModified("Equipment_or_Service_Description"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        private string _Equipment_or_Service_Type;
        [Column("Equipment_or_Service_Type")]
        public string Equipment_or_Service_Type
        {
            get { return _Equipment_or_Service_Type; }
            set { _Equipment_or_Service_Type = value; MarkColumnModified("Equipment_or_Service_Type"); }
        }

        /// <summary>
        /// Is_Service_Type is bool?, so it can be null as well as true or false. Code branching on
        /// it must choose a meaning for null; for example, Is_Service_Type == true treats null as
        /// false.
        /// </summary>
        private bool? _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool? Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        /// <summary>
        /// Install_Date is optional and may be null.
        /// </summary>
        private System.DateTime? _Install_Date;
        [Column("Install_Date")]
        public System.DateTime? Install_Date
        {
            get { return _Install_Date; }
            set { _Install_Date = value; MarkColumnModified("Install_Date"); }
        }

        /// <summary>
        /// Site_Name and Site_Code are text columns held beside the optional SiteGUID. Nothing here
        /// ties them together, so a row can have names with a null SiteGUID.
        /// </summary>
        private string _Site_Name;
        [Column("Site_Name")]
        public string Site_Name
        {
            get { return _Site_Name; }
            set { _Site_Name = value; MarkColumnModified("Site_Name"); }
        }

        private string _Site_Code;
        [Column("Site_Code")]
        public string Site_Code
        {
            get { return _Site_Code; }
            set { _Site_Code = value; MarkColumnModified("Site_Code"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        /// <summary>
        /// Quantity is decimal?, so fractional and null quantities are both representable; no
        /// charge here is derived from it.
        /// </summary>
        private decimal? _Quantity;
        [Column("Quantity")]
        public decimal? Quantity
        {
            get { return _Quantity; }
            set { _Quantity = value; MarkColumnModified("Quantity"); }
        }

        /// <summary>
        /// Order_or_Trouble_Number and Alternate_Order_Number are strings, so they keep any leading
        /// zeros or letters as given.
        /// </summary>
        private string _Order_or_Trouble_Number;
        [Column("Order_or_Trouble_Number")]
        public string Order_or_Trouble_Number
        {
            get { return _Order_or_Trouble_Number; }
            set { _Order_or_Trouble_Number = value; MarkColumnModified("Order_or_Trouble_Number"); }
        }

        private string _Alternate_Order_Number;
        [Column("Alternate_Order_Number")]
        public string Alternate_Order_Number
        {
            get { return _Alternate_Order_Number; }
            set { _Alternate_Order_Number = value; MarkColumnModified("Alternate_Order_Number"); }
        }

        private string _Building_Name;
        [Column("Building_Name")]
        public string Building_Name
        {
            get { return _Building_Name; }
            set { _Building_Name = value; MarkColumnModified("Building_Name"); }
        }

        /// <summary>
        /// Organization_Name, Organization_Path and Organization_Abbreviation are text columns held
        /// next to OrganizationGUID, with no link enforced between them.
        /// </summary>
        private string _Organization_Name;
        [Column("Organization_Name")]
        public string Organization_Name
        {
            get { return _Organization_Name; }
            set { _Organization_Name = value; MarkColumnModified("Organization_Name"); }
        }

        private string _Organization_Path;
        [Column("Organization_Path")]
        public string Organization_Path
        {
            get { return _Organization_Path; }
            set { _Organization_Path = value; MarkColumnModified("Organization_Path"); }
        }

        private string _Organization_Abbreviation;
        [Column("Organization_Abbreviation")]
        public string Organization_Abbreviation
        {
            get { return _Organization_Abbreviation; }
            set { _Organization_Abbreviation = value; MarkColumnModified("Organization_Abbreviation"); }
        }

        private string _Item_Number_or_Name;
        [Column("Item_Number_or_Name")]
        public string Item_Number_or_Name
        {
            get { return _Item_Number_or_Name; }
            set { _Item_Number_or_Name = value; MarkColumnModified("Item_Number_or_Name"); }
        }

        /// <summary>
        /// Item_Type is a byte?, so it is null or a value from 0 to 255; this class attaches no
        /// meaning to its values.
        /// </summary>
        private byte? _Item_Type;
        [Column("Item_Type")]
        public byte? Item_Type
        {
            get { return _Item_Type; }
            set { _Item_Type = value; MarkColumnModified("Item_Type"); }
        }

        /// <summary>
        /// TypeOfServiceGUID is optional. Type_of_Service_ID below is a separate string column and
        /// is not derived from it.
        /// </summary>
        private System.Guid? _TypeOfServiceGUID;
        [Column("TypeOfServiceGUID")]
        public System.Guid? TypeOfServiceGUID
        {
            get { return _TypeOfServiceGUID; }
            set { _TypeOfServiceGUID = value; MarkColumnModified("TypeOfServiceGUID"); }
        }

        private string _Type_of_Service_ID;
        [Column("Type_of_Service_ID")]
        public string Type_of_Service_ID
        {
            get { return _Type_of_Service_ID; }
            set { _Type_of_Service_ID = value; MarkColumnModified("Type_of_Service_ID"); }
        }

        /// <summary>
        /// Vendor_Name and Location are free text and are null until assigned.
        /// </summary>
        private string _Vendor_Name;
        [Column("Vendor_Name")]
        public string Vendor_Name
        {
            get { return _Vendor_Name; }
            set { _Vendor_Name = value; MarkColumnModified("Vendor_Name"); }
        }

        private string _Location;
        [Column("Location")]
        public string Location
        {
            get { return _Location; }
            set { _Location = value; MarkColumnModified("Location"); }
        }

        /// <summary>
        /// Is_Automatic_Adjustment is a plain bool, so it defaults to false and cannot be null.
        /// Is_Charge_Reimbursable below is a bool? and can be true, false or null.
        /// </summary>
        private bool _Is_Automatic_Adjustment;
        [Column("Is_Automatic_Adjustment")]
        public bool Is_Automatic_Adjustment
        {
            get { return _Is_Automatic_Adjustment; }
            set { _Is_Automatic_Adjustment = value; MarkColumnModified("Is_Automatic_Adjustment"); }
        }

        private bool? _Is_Charge_Reimbursable;
        [Column("Is_Charge_Reimbursable")]
        public bool? Is_Charge_Reimbursable
        {
            get { return _Is_Charge_Reimbursable; }
            set { _Is_Charge_Reimbursable = value; MarkColumnModified("Is_Charge_Reimbursable"); }
        }
    }
}

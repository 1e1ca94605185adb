/*
 * Maps rows of EquipmentServiceFlatListDynamic using the same fifteen columns, names and types as
 * EquipmentServiceFlatList; only the TableName and the class name differ. A column added to one
 * class does not appear in the other unless it is added there too. As elsewhere, each setter
 * stores its value and then passes its column name to MarkColumnModified.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// Only members tagged with Column are mapped under ExplicitColumns. No PrimaryKey attribute is
    /// declared.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceFlatListDynamic")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceFlatListDynamic : CairsDBRecord<EquipmentServiceFlatListDynamic>
    {
        /// <summary>
        /// GUID is non-nullable and is assigned only by callers, since this class has no
        /// constructor.
        /// </summary>
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        /// <summary>
        /// The string columns, from Billable_Cost_Type_Name through Warehouse, default to null.
        /// Setting any of them calls MarkColumnModified even if the value has not changed.
        /// </summary>
        private string _Billable_Cost_Type_Name;
        [Column("Billable_Cost_Type_Name")]
        public string Billable_Cost_Type_Name
        {
            get { return _Billable_Cost_Type_Name; }
            set { _Billable_Cost_Type_Name = value; MarkColumnModified("Billable_Cost_Type_Name"); }
        }

        private string _Equipment_Name;
        [Column("Equipment_Name")]
        public string Equipment_Name
        {
            get { return _Equipment_Name; }
            set { _Equipment_Name = value; MarkColumnModified("Equipment_Name"); }
        }

        /// <summary>
        /// The two costs are nullable decimals, so a null cost is kept apart from 0m and is not
        /// coerced.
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

        private string _Part_Number;
        [Column("Part_Number")]
        public string Part_Number
        {
            get { return _Part_Number; }
            set { _Part_Number = value; MarkColumnModified("Part_Number"); }
        }

        private string _Part_Name;
        [Column("Part_Name")]
        public string Part_Name
        {
            get { return _Part_Name; }
            set { _Part_Name = value; MarkColumnModified("Part_Name"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Site;
        [Column("Site")]
        public string Site
        {
            get { return _Site; }
            set { _Site = value; MarkColumnModified("Site"); }
        }

        /// <summary>
        /// SiteGUID is nullable and independent of the Site text, so either can be set without the
        /// other.
        /// </summary>
        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        private string _Warehouse;
        [Column("Warehouse")]
        public string Warehouse
        {
            get { return _Warehouse; }
            set { _Warehouse = value; MarkColumnModified("Warehouse"); }
        }

        /// <summary>
        /// Is_Service_Type and Item_Status are non-nullable, so a new instance reads false and 0.
        /// </summary>
        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        private byte _Item_Status;
        [Column("Item_Status")]
        public byte Item_Status
        {
            get { return _Item_Status; }
            set { _Item_Status = value; MarkColumnModified("Item_Status"); }
        }

        /// <summary>
        /// The two billing policy bytes are nullable and hold 0 to 255 or null. This class attaches
        /// no meaning to either value.
        /// </summary>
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
    }
}

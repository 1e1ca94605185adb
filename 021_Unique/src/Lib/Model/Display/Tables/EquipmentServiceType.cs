/*
 * Maps a row of the Equipment_Service_Type table, with one private field and one Column-named
 * property per column. Each setter stores the value and passes the column name to
 * MarkColumnModified. The constructor assigns a new GUID key through that setter. Policy columns
 * are bytes: two are required and three are nullable. The two default Guid references may be left
 * null.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// ExplicitColumns limits mapping to properties with a Column attribute, and AutoIncrement =
    /// false leaves the GUID key to the object.
    /// </summary>
    [Serializable]
    [TableName("Equipment_Service_Type")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceType : CairsDBRecord<EquipmentServiceType>
    {
        /// <summary>
        /// Because the key is not auto-incremented, this generated GUID is the value the row
        /// carries unless a caller or a loaded row assigns another.
        /// </summary>
        public EquipmentServiceType()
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

        private string _Equipment_Or_Service_Type;
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }

        /// <summary>
        /// Is_Service_Type and Allow_Cost_Adjustment are plain bools, so they read false until
        /// assigned.
        /// </summary>
        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        /// <summary>
        /// Inventory_Policy and Return_Policy are required bytes. They hold 0 to 255 and read 0
        /// when never set, and the class gives no meaning to the numbers.
        /// </summary>
        private byte _Inventory_Policy;
        [Column("Inventory_Policy")]
        public byte Inventory_Policy
        {
            get { return _Inventory_Policy; }
            set { _Inventory_Policy = value; MarkColumnModified("Inventory_Policy"); }
        }

        private bool _Allow_Cost_Adjustment;
        [Column("Allow_Cost_Adjustment")]
        public bool Allow_Cost_Adjustment
        {
            get { return _Allow_Cost_Adjustment; }
            set { _Allow_Cost_Adjustment = value; MarkColumnModified("Allow_Cost_Adjustment"); }
        }

        private byte _Return_Policy;
        [Column("Return_Policy")]
        public byte Return_Policy
        {
            get { return _Return_Policy; }
            set { _Return_Policy = value; MarkColumnModified("Return_Policy"); }
        }

        /// <summary>
        /// The three Default billing policy columns are nullable bytes. Unlike the required
        /// policies above, they can hold null when no default is chosen.
        /// </summary>
        private byte? _Default_Zero_Cost_Billing_Policy;
        [Column("Default_Zero_Cost_Billing_Policy")]
        public byte? Default_Zero_Cost_Billing_Policy
        {
            get { return _Default_Zero_Cost_Billing_Policy; }
            set { _Default_Zero_Cost_Billing_Policy = value; MarkColumnModified("Default_Zero_Cost_Billing_Policy"); }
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
        /// Both default Guid references are nullable, so null leaves a reference empty. A
        /// non-nullable Guid would always hold some value.
        /// </summary>
        private System.Guid? _DefaultTypeOfServiceGUID;
        [Column("DefaultTypeOfServiceGUID")]
        public System.Guid? DefaultTypeOfServiceGUID
        {
            get { return _DefaultTypeOfServiceGUID; }
            set { _DefaultTypeOfServiceGUID = value; MarkColumnModified("DefaultTypeOfServiceGUID"); }
        }

        private System.Guid? _DefaultReportCategoryGUID;
        [Column("DefaultReportCategoryGUID")]
        public System.Guid? DefaultReportCategoryGUID
        {
            get { return _DefaultReportCategoryGUID; }
            set { _DefaultReportCategoryGUID = value; MarkColumnModified("DefaultReportCategoryGUID"); }
        }
    }
}

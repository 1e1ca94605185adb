/*
 * Maps the EquipmentServiceItemGlobalEdit source onto twenty-one column properties: identifiers as
 * Guid or Guid?, text fields, two byte codes, a nullable decimal quantity and one bool. Every
 * property follows one pattern: a private backing field, a [Column] name, and a setter that writes
 * the field and then calls MarkColumnModified with that same name. This is how the CairsDBRecord
 * base learns which columns were assigned. The class adds no logic beyond this.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// [Serializable] covers the private backing fields, so serialized copies carry the values;
    /// with [ExplicitColumns], a new property is ignored by the mapper unless it is given a
    /// [Column] attribute.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceItemGlobalEdit")]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItemGlobalEdit : CairsDBRecord<EquipmentServiceItemGlobalEdit>
    {
        private System.Guid _GUID;
        [Column("GUID")]
        public System.Guid GUID
        {
            get { return _GUID; }
            // The string passed to MarkColumnModified repeats the [Column] name by hand; when
            // renaming a column, change both, or the base will be told about a name that is not
            // mapped.
            set { _GUID = value; MarkColumnModified("GUID"); }
        }

        private string _Equipment_or_Service_Name;
        [Column("Equipment_or_Service_Name")]
        public string Equipment_or_Service_Name
        {
            get { return _Equipment_or_Service_Name; }
            set { _Equipment_or_Service_Name = value; MarkColumnModified("Equipment_or_Service_Name"); }
        }

        private string _Equipment_Or_Service_Type;
        /// <summary>
        /// Equipment_Or_Service_Type spells "Or" with a capital O while Equipment_or_Service_Name
        /// does not; the attribute and the setter each keep that spelling exactly.
        /// </summary>
        [Column("Equipment_Or_Service_Type")]
        public string Equipment_Or_Service_Type
        {
            get { return _Equipment_Or_Service_Type; }
            set { _Equipment_Or_Service_Type = value; MarkColumnModified("Equipment_Or_Service_Type"); }
        }

        /// <summary>
        /// A byte, so values run from 0 to 255 and an unset instance holds 0; this property cannot
        /// carry null.
        /// </summary>
        private byte _Inventory_Policy;
        [Column("Inventory_Policy")]
        public byte Inventory_Policy
        {
            get { return _Inventory_Policy; }
            set { _Inventory_Policy = value; MarkColumnModified("Inventory_Policy"); }
        }

        private System.Guid? _WarehouseGUID;
        [Column("WarehouseGUID")]
        public System.Guid? WarehouseGUID
        {
            get { return _WarehouseGUID; }
            set { _WarehouseGUID = value; MarkColumnModified("WarehouseGUID"); }
        }

        private System.Guid _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID
        {
            get { return _EquipmentServiceMainGUID; }
            set { _EquipmentServiceMainGUID = value; MarkColumnModified("EquipmentServiceMainGUID"); }
        }

        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
        }

        /// <summary>
        /// Item_Vendor is typed Guid?, the same as VendorGUID, so it carries an identifier or null
        /// rather than text.
        /// </summary>
        private System.Guid? _Item_Vendor;
        [Column("Item_Vendor")]
        public System.Guid? Item_Vendor
        {
            get { return _Item_Vendor; }
            set { _Item_Vendor = value; MarkColumnModified("Item_Vendor"); }
        }

        private string _Serial_Number;
        [Column("Serial_Number")]
        public string Serial_Number
        {
            get { return _Serial_Number; }
            set { _Serial_Number = value; MarkColumnModified("Serial_Number"); }
        }

        private string _Purchase_Order_Number;
        [Column("Purchase_Order_Number")]
        public string Purchase_Order_Number
        {
            get { return _Purchase_Order_Number; }
            set { _Purchase_Order_Number = value; MarkColumnModified("Purchase_Order_Number"); }
        }

        private System.Guid? _SiteGUID;
        [Column("SiteGUID")]
        public System.Guid? SiteGUID
        {
            get { return _SiteGUID; }
            set { _SiteGUID = value; MarkColumnModified("SiteGUID"); }
        }

        /// <summary>
        /// Like Inventory_Policy, a non-nullable byte that is 0 on a new instance until assigned.
        /// </summary>
        private byte _Item_Status;
        [Column("Item_Status")]
        public byte Item_Status
        {
            get { return _Item_Status; }
            set { _Item_Status = value; MarkColumnModified("Item_Status"); }
        }

        /// <summary>
        /// Nullable, so null and 0 stay distinct: null means no value was given, while 0 is a
        /// recorded quantity of zero.
        /// </summary>
        private decimal? _Total_Quantity_Available;
        [Column("Total_Quantity_Available")]
        public decimal? Total_Quantity_Available
        {
            get { return _Total_Quantity_Available; }
            set { _Total_Quantity_Available = value; MarkColumnModified("Total_Quantity_Available"); }
        }

        /// <summary>
        /// False on a new instance until set.
        /// </summary>
        private bool _Is_Service_Type;
        [Column("Is_Service_Type")]
        public bool Is_Service_Type
        {
            get { return _Is_Service_Type; }
            set { _Is_Service_Type = value; MarkColumnModified("Is_Service_Type"); }
        }

        /// <summary>
        /// Rack, Shelf and Bin are three separate string columns; nothing here combines or
        /// validates them.
        /// </summary>
        private string _Rack;
        [Column("Rack")]
        public string Rack
        {
            get { return _Rack; }
            set { _Rack = value; MarkColumnModified("Rack"); }
        }

        private string _Shelf;
        [Column("Shelf")]
        public string Shelf
        {
            get { return _Shelf; }
            set { _Shelf = value; MarkColumnModified("Shelf"); }
        }

        private string _Bin;
        [Column("Bin")]
        public string Bin
        {
            get { return _Bin; }
            set { _Bin = value; MarkColumnModified("Bin"); }
        }

        /// <summary>
        /// The four Item_Information columns are plain strings with no length or format check in
        /// this class.
        /// </summary>
        private string _Item_Information_1;
        [Column("Item_Information_1")]
        public string Item_Information_1
        {
            get { return _Item_Information_1; }
            set { _Item_Information_1 = value; MarkColumnModified("Item_Information_1"); }
        }

        private string _Item_Information_2;
        [Column("Item_Information_2")]
        public string Item_Information_2
        {
            get { return _Item_Information_2; }
            set { _Item_Information_2 = value; MarkColumnModified("Item_Information_2"); }
        }

        private string _Item_Information_3;
        [Column("Item_Information_3")]
        public string Item_Information_3
        {
            get { return _Item_Information_3; }
            set { _Item_Information_3 = value; MarkColumnModified("Item_Information_3"); }
        }

        private string _Item_Information_4;
        [Column("Item_Information_4")]
        public string Item_Information_4
        {
            get { return _Item_Information_4; }
            set { _Item_Information_4 = value; MarkColumnModified("Item_Information_4"); }
        }
    }
}

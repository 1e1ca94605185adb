/*
 * Maps rows of EquipmentServiceItem, the only class in this set that declares a primary key: GUID,
 * which is not auto-incremented, so the key value comes from the object rather than from the
 * database. The constructor creates that key with Guid.NewGuid(). Because it assigns through the
 * property, MarkColumnModified("GUID") has already run before any caller code. The other columns
 * follow the shared pattern of a backing field plus a setter that stores the value and then
 * reports its column name.
 */
using System;
using Unique.Lib.NPoco;

namespace Unique.Lib.Model.Display
{
    /// <summary>
    /// PrimaryKey with AutoIncrement = false means NPoco does not expect the database to generate
    /// GUID, so the value on the object is the key that gets written.
    /// </summary>
    [Serializable]
    [TableName("EquipmentServiceItem")]
    [PrimaryKey("GUID", AutoIncrement = false)]
    [ExplicitColumns]
    [DisplayModel]
    public class EquipmentServiceItem : CairsDBRecord<EquipmentServiceItem>
    {
        /// <summary>
        /// Each new instance gets a fresh random GUID, so two instances created one after the other
        /// differ. Assigning GUID afterwards, for example to match an existing row, replaces the
        /// generated value and calls MarkColumnModified a second time.
        /// </summary>
        public EquipmentServiceItem()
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
        /// EquipmentServiceMainGUID is non-nullable, so it always holds some Guid value.
        /// WarehouseGUID, VendorGUID and SiteGUID below are nullable and may be absent.
        /// </summary>
        private System.Guid _EquipmentServiceMainGUID;
        [Column("EquipmentServiceMainGUID")]
        public System.Guid EquipmentServiceMainGUID
        {
            get { return _EquipmentServiceMainGUID; }
            set { _EquipmentServiceMainGUID = value; MarkColumnModified("EquipmentServiceMainGUID"); }
        }

        /// <summary>
        /// Equipment_or_Service_ID, Property_Identifier, Serial_Number and Purchase_Order_Number
        /// are free strings that default to null. No format or uniqueness is checked here.
        /// </summary>
        private string _Equipment_or_Service_ID;
        [Column("Equipment_or_Service_ID")]
        public string Equipment_or_Service_ID
        {
            get { return _Equipment_or_Service_ID; }
            set { _Equipment_or_Service_ID = value; MarkColumnModified("Equipment_or_Service_ID"); }
        }

        private string _Property_Identifier;
        [Column("Property_Identifier")]
        public string Property_Identifier
        {
            get { return _Property_Identifier; }
            set { _Property_Identifier = value; MarkColumnModified("Property_Identifier"); }
        }

        private System.Guid? _WarehouseGUID;
        [Column("WarehouseGUID")]
        public System.Guid? WarehouseGUID
        {
            get { return _WarehouseGUID; }
            set { _WarehouseGUID = value; MarkColumnModified("WarehouseGUID"); }
        }

        private System.Guid? _VendorGUID;
        [Column("VendorGUID")]
        public System.Guid? VendorGUID
        {
            get { return _VendorGUID; }
            set { _VendorGUID = value; MarkColumnModified("VendorGUID"); }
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
        /// Item_Status is a non-nullable byte that reads 0 on a new instance. Its codes are not
        /// interpreted here.
        /// </summary>
        private byte _Item_Status;
        [Column("Item_Status")]
        public byte Item_Status
        {
            get { return _Item_Status; }
            set { _Item_Status = value; MarkColumnModified("Item_Status"); }
        }

        /// <summary>
        /// Total_Quantity_Available is a nullable decimal, so null is a state apart from 0. Nothing
        /// in this class adjusts it.
        /// </summary>
        private decimal? _Total_Quantity_Available;
        [Column("Total_Quantity_Available")]
        public decimal? Total_Quantity_Available
        {
            get { return _Total_Quantity_Available; }
            set { _Total_Quantity_Available = value; MarkColumnModified("Total_Quantity_Available"); }
        }

        /// <summary>
        /// Rack, Shelf and Bin are independent free-text strings, null until they are set.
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
        /// The four Item_Information_ strings are numbered columns with no structure imposed by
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

/*
 * Describes one row of the EquipmentServiceItemList view and gives the names of its columns.
 * SchemaDef holds the view and column names as constants, and SchemaName returns the same names
 * from methods that can prefix the view name. DTOBasic carries one row, with each property tied to
 * its column by two Column attributes, one per mapping layer. Query binds the inherited
 * CommonQuery behaviour to DTOBasic. No state is shared and no call order is needed. The name
 * strings are separate literals in SchemaDef, SchemaName and the attributes, so renaming a column
 * means editing all three places.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.CoreBase.Root.DAOCore.DAODataCommand;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

namespace Unique.DTO.View.EquipmentServiceItemList
{
    /// <summary>
    /// Being const, these names can be used in attribute arguments and switch labels. Nothing here
    /// refers to SchemaName or to the attributes on DTOBasic; each column name is typed out again
    /// in each place.
    /// </summary>
    public class SchemaDef
    {
		/// <summary>
		/// Matches the string given to the TableOrView and TableName attributes on DTOBasic and the
		/// string returned by SchemaName.TableOrViewName().
		/// </summary>
		public const string TableOrViewName = "EquipmentServiceItemList";
        public const string FdGUID = "GUID";
        public const string FdEquipmentServiceMainGUID = "EquipmentServiceMainGUID";
        public const string FdEquipmentorServiceID = "Equipment_or_Service_ID";
        public const string FdPropertyIdentifier = "Property_Identifier";
        public const string FdWarehouseGUID = "WarehouseGUID";
        public const string FdVendorGUID = "VendorGUID";
        public const string FdSerialNumber = "Serial_Number";
        public const string FdPurchaseOrderNumber = "Purchase_Order_Number";
        public const string FdSiteGUID = "SiteGUID";
        public const string FdItemStatus = "Item_Status";
        public const string FdTotalQuantityAvailable = "Total_Quantity_Available";
        public const string FdTotalQuantityUsed = "Total_Quantity_Used";
        public const string FdAssigned = "Assigned";
        public const string FdEquipmentServiceItemGUID = "EquipmentServiceItemGUID";
        public const string FdRack = "Rack";
        public const string FdShelf = "Shelf";
        public const string FdBin = "Bin";
        public const string FdItemInformation1 = "Item_Information_1";
        public const string FdItemInformation2 = "Item_Information_2";
        public const string FdItemInformation3 = "Item_Information_3";
        public const string FdItemInformation4 = "Item_Information_4";
    }

    /// <summary>
    /// Has no fields, so every instance returns the same results. Each Fn method returns its bare
    /// column name by default, or the name prefixed with the view name and a dot when
    /// includeTableName is true.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName()
        {
            return "EquipmentServiceItemList";
        }

        /// <summary>
        /// Worked example: FnGUID() returns "GUID", and FnGUID(true) returns
        /// "EquipmentServiceItemList.GUID". The prefixed form keeps a column name unambiguous in
        /// SQL that joins another source that also has a GUID column.
        /// </summary>
        public string FnGUID(bool includeTableName = false) {
            string name = "GUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnEquipmentServiceMainGUID(bool includeTableName = false) {
            string name = "EquipmentServiceMainGUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnEquipmentorServiceID(bool includeTableName = false) {
            string name = "Equipment_or_Service_ID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnPropertyIdentifier(bool includeTableName = false) {
            string name = "Property_Identifier";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnWarehouseGUID(bool includeTableName = false) {
            string name = "WarehouseGUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnVendorGUID(bool includeTableName = false) {
            string name = "VendorGUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnSerialNumber(bool includeTableName = false) {
            string name = "Serial_Number";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnPurchaseOrderNumber(bool includeTableName = false) {
            string name = "Purchase_Order_Number";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnSiteGUID(bool includeTableName = false) {
            string name = "SiteGUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        /// <summary>
        /// Same pattern as every other Fn method. FnItemStatus(true) yields
        /// "EquipmentServiceItemList.Item_Status".
        /// </summary>
        public string FnItemStatus(bool includeTableName = false) {
            string name = "Item_Status";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnTotalQuantityAvailable(bool includeTableName = false) {
            string name = "Total_Quantity_Available";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnTotalQuantityUsed(bool includeTableName = false) {
            string name = "Total_Quantity_Used";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnAssigned(bool includeTableName = false) {
            string name = "Assigned";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnEquipmentServiceItemGUID(bool includeTableName = false) {
            string name = "EquipmentServiceItemGUID";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnRack(bool includeTableName = false) {
            string name = "Rack";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnShelf(bool includeTableName = false) {
            string name = "Shelf";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnBin(bool includeTableName = false) {
            string name = "Bin";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnItemInformation1(bool includeTableName = false) {
            string name = "Item_Information_1";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnItemInformation2(bool includeTableName = false) {
            string name = "Item_Information_2";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        public string FnItemInformation3(bool includeTableName = false) {
            string name = "Item_Information_3";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }
        /// <summary>
        /// The last of the column-name methods. Its order follows the SchemaDef constants and the
        /// DTOBasic properties, column for column.
        /// </summary>
        public string FnItemInformation4(bool includeTableName = false) {
            string name = "Item_Information_4";
            if (includeTableName) name = "EquipmentServiceItemList." + name;
            return name;
        }

    }

    /// <summary>
    /// [Serializable] lets runtime serializers handle instances. TableOrView and TableName both
    /// name the same view, one for each mapping layer. In NPoco's convention, [ExplicitColumns]
    /// maps only properties that carry its Column attribute, so a new property without that
    /// attribute is not read from the view.
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceItemList")]
    [TableName("EquipmentServiceItemList")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase, GUIDField
    {
        /// <summary>
        /// Column is written with its full namespace because both imported namespaces define a
        /// Column attribute, and the bare name would be ambiguous. Both attributes must carry the
        /// same column string.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("GUID")]
        [Unique.Lib.NPoco.Column("GUID")]
        public Guid GUID { get; set; }

        /// <summary>
        /// A plain Guid and not Guid?, unlike the warehouse, vendor and site references below. A
        /// row always has a value for it in this type.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceMainGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
        public Guid EquipmentServiceMainGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_ID")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_ID")]
        public string EquipmentorServiceID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Property_Identifier")]
        [Unique.Lib.NPoco.Column("Property_Identifier")]
        public string PropertyIdentifier { get; set; }

        /// <summary>
        /// WarehouseGUID, VendorGUID and SiteGUID are Guid?, so a row with no such reference keeps
        /// null rather than a default Guid.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("WarehouseGUID")]
        [Unique.Lib.NPoco.Column("WarehouseGUID")]
        public Guid? WarehouseGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("VendorGUID")]
        [Unique.Lib.NPoco.Column("VendorGUID")]
        public Guid? VendorGUID { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        [Unique.Lib.NPoco.Column("Serial_Number")]
        public string SerialNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Purchase_Order_Number")]
        [Unique.Lib.NPoco.Column("Purchase_Order_Number")]
        public string PurchaseOrderNumber { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("SiteGUID")]
        [Unique.Lib.NPoco.Column("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// Stored as a byte, so the value lies in 0 to 255. Any meaning of the individual values is
        /// defined outside this type.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Status")]
        [Unique.Lib.NPoco.Column("Item_Status")]
        public byte ItemStatus { get; set; }

        /// <summary>
        /// Available is decimal? and can hold null, while TotalQuantityUsed just below is a plain
        /// decimal and always holds a number.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Total_Quantity_Available")]
        [Unique.Lib.NPoco.Column("Total_Quantity_Available")]
        public decimal? TotalQuantityAvailable { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Total_Quantity_Used")]
        [Unique.Lib.NPoco.Column("Total_Quantity_Used")]
        public decimal TotalQuantityUsed { get; set; }

        /// <summary>
        /// Assigned is held as text and not as a bool, so callers compare its string content.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Assigned")]
        [Unique.Lib.NPoco.Column("Assigned")]
        public string Assigned { get; set; }

        /// <summary>
        /// A separate nullable key from the row's own GUID property; the two are independent
        /// values.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("EquipmentServiceItemGUID")]
        [Unique.Lib.NPoco.Column("EquipmentServiceItemGUID")]
        public Guid? EquipmentServiceItemGUID { get; set; }

        /// <summary>
        /// Rack, Shelf and Bin are free-text location strings with no typed key behind them.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Rack")]
        [Unique.Lib.NPoco.Column("Rack")]
        public string Rack { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Shelf")]
        [Unique.Lib.NPoco.Column("Shelf")]
        public string Shelf { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Bin")]
        [Unique.Lib.NPoco.Column("Bin")]
        public string Bin { get; set; }

        /// <summary>
        /// Item_Information_1 to Item_Information_4 are four parallel free-text columns, mapped
        /// one-to-one in the same pattern.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Information_1")]
        [Unique.Lib.NPoco.Column("Item_Information_1")]
        public string ItemInformation1 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Item_Information_2")]
        [Unique.Lib.NPoco.Column("Item_Information_2")]
        public string ItemInformation2 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Item_Information_3")]
        [Unique.Lib.NPoco.Column("Item_Information_3")]
        public string ItemInformation3 { get; set; }

        [Unique.Utilities.DTO.Reflection.Column("Item_Information_4")]
        [Unique.Lib.NPoco.Column("Item_Information_4")]
        public string ItemInformation4 { get; set; }

        /// <summary>
        /// MemberwiseClone makes a shallow copy. Every property here is a value type or an
        /// immutable string, so setting a property on the copy leaves the original unchanged.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)this.MemberwiseClone();
        }
    }

    /// <summary>
    /// Adds no members. It gives a named query type whose generic argument is this view's DTOBasic,
    /// and all behaviour comes from CommonQuery.
    /// </summary>
    public class Query: CommonQuery<DTOBasic>
    {
    }
}

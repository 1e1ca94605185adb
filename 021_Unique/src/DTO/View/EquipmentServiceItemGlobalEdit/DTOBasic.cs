/*
 * Maps rows of the EquipmentServiceItemGlobalEdit view to an NPoco object whose properties are
 * each tied to one view column. Names are given twice: a string literal for NPoco's Column and a
 * SchemaDef constant for Reflection.Column. Because of ExplicitColumns, untagged properties are
 * not mapped. Nullable types mark columns that can come back empty, and Copy gives a shallow
 * duplicate.
 */
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Reflection = Unique.Utilities.DTO.Reflection;


namespace Unique.DTO.View.EquipmentServiceItemGlobalEdit
{
    [Serializable]
    [Reflection.TableOrView("EquipmentServiceItemGlobalEdit")]
    [TableName("EquipmentServiceItemGlobalEdit")]
    [ExplicitColumns]
    public class DTOBasic : IDTOBase, GUIDField
    {
        /// <summary>
        /// The NPoco Column literal and the SchemaDef constant beside it must spell the same name.
        /// Renaming only the constant would leave NPoco mapping the old literal.
        /// </summary>
        [Column("GUID"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdGUID)]
        public Guid GUID { get; set; }

        [Column("Equipment_or_Service_Name"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentorServiceName)]
        public string EquipmentorServiceName { get; set; }

        /// <summary>
        /// The case differs from the previous column: "Equipment_Or_Service_Type" has a capital O,
        /// "Equipment_or_Service_Name" does not. Both are used exactly as written.
        /// </summary>
        [Column("Equipment_Or_Service_Type"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentOrServiceType)]
        public string EquipmentOrServiceType { get; set; }

        /// <summary>
        /// Held in a byte, so only values 0 to 255 fit. ItemStatus below uses the same type.
        /// </summary>
        [Column("Inventory_Policy"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdInventoryPolicy)]
        public byte InventoryPolicy { get; set; }

        /// <summary>
        /// WarehouseGUID, VendorGUID, ItemVendor and SiteGUID are Guid? and can be null, while GUID
        /// and EquipmentServiceMainGUID are plain Guid and default to Guid.Empty when unset.
        /// </summary>
        [Column("WarehouseGUID"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdWarehouseGUID)]
        public Guid? WarehouseGUID { get; set; }

        [Column("EquipmentServiceMainGUID"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdEquipmentServiceMainGUID)]
        public Guid EquipmentServiceMainGUID { get; set; }

        [Column("VendorGUID"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdVendorGUID)]
        public Guid? VendorGUID { get; set; }

        [Column("Item_Vendor"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemVendor)]
        public Guid? ItemVendor { get; set; }

        [Column("Serial_Number"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdSerialNumber)]
        public string SerialNumber { get; set; }

        [Column("Purchase_Order_Number"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdPurchaseOrderNumber)]
        public string PurchaseOrderNumber { get; set; }

        [Column("SiteGUID"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdSiteGUID)]
        public Guid? SiteGUID { get; set; }

        [Column("Item_Status"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemStatus)]
        public byte ItemStatus { get; set; }

        /// <summary>
        /// A decimal? keeps the quantity exact and lets a null stay distinct from a quantity of
        /// zero.
        /// </summary>
        [Column("Total_Quantity_Available"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdTotalQuantityAvailable)]
        public decimal? TotalQuantityAvailable { get; set; }

        /// <summary>
        /// A plain bool, so this property has only true or false and no null state.
        /// </summary>
        [Column("Is_Service_Type"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdIsServiceType)]
        public bool IsServiceType { get; set; }

        /// <summary>
        /// Rack, Shelf, Bin and the Item_Information fields are strings, which can be null or
        /// empty.
        /// </summary>
        [Column("Rack"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdRack)]
        public string Rack { get; set; }

        [Column("Shelf"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdShelf)]
        public string Shelf { get; set; }

        [Column("Bin"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdBin)]
        public string Bin { get; set; }

        [Column("Item_Information_1"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation1)]
        public string ItemInformation1 { get; set; }

        [Column("Item_Information_2"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation2)]
        public string ItemInformation2 { get; set; }

        [Column("Item_Information_3"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation3)]
        public string ItemInformation3 { get; set; }

        [Column("Item_Information_4"), Reflection.Column(DTO.View.EquipmentServiceItemGlobalEdit.SchemaDef.FdItemInformation4)]
        public string ItemInformation4 { get; set; }

        /// <summary>
        /// MemberwiseClone copies each value-type property and the string references. Since strings
        /// are immutable, setting any property on the copy does not affect the original.
        /// </summary>
        public DTOBasic Copy()
        {
            return (DTOBasic)MemberwiseClone();
        }
    }
}

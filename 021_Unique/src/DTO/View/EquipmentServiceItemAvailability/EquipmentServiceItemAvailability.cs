/*
 * Maps rows of the EquipmentServiceItemAvailability view onto DTOBasic objects, one property per
 * view column. Each property has two attributes naming the same column: an NPoco Column attribute
 * for the data layer and a reflection ColumnAttribute for code that looks columns up by name.
 * Because of ExplicitColumns, NPoco maps only the properties that carry a Column attribute, so any
 * new property needs that attribute to be read or written. Query adds no members and passes
 * DTOBasic as the type argument to CommonQuery, so all of its querying behaviour comes from that
 * base class. Columns that can be absent, such as the item, warehouse, vendor and site keys and
 * the available quantity, use nullable types. GUID, EquipmentServiceMainGUID and ItemStatus are
 * not nullable, so a row with no value in them cannot be held as null on this object.
 */
namespace Unique.DTO.View.EquipmentServiceItemAvailability {
using System;
using Unique.CoreBase.DTO;
using Unique.Lib.NPoco;
using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// VIEW  EquipmentServiceItemAvailability
    ///	created :02/15/2019				
    /// </summary>
    [Serializable]
    [TableOrView("EquipmentServiceItemAvailability")]
    [TableName("EquipmentServiceItemAvailability")]
    [ExplicitColumns]//dalp does not insert any unwanted column into db
    public class DTOBasic : IDTOBase , GUIDField
    {
//------------------------------ Properties -----------------------------------//
        /// <summary>
        /// FdEquipmentServiceItemGUID = EquipmentServiceItemGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("EquipmentServiceItemGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceItemGUID")]
        public Guid? EquipmentServiceItemGUID { get; set; }
            
        /// <summary>
        /// FdGUID = GUID
        /// </summary>
        [Unique.Lib.NPoco.Column("GUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("GUID")]
        public Guid GUID { get; set; }
            
        /// <summary>
        /// FdEquipmentServiceMainGUID = EquipmentServiceMainGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("EquipmentServiceMainGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("EquipmentServiceMainGUID")]
        public Guid EquipmentServiceMainGUID { get; set; }

        /// <summary>
        /// FdEquipmentorServiceID = Equipment_or_Service_ID
        /// </summary>
        [Unique.Lib.NPoco.Column("Equipment_or_Service_ID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Equipment_or_Service_ID")]
        public string EquipmentorServiceID { get; set; }
            
        /// <summary>
        /// FdPropertyIdentifier = Property_Identifier
        /// </summary>
        [Unique.Lib.NPoco.Column("Property_Identifier")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Property_Identifier")]
        public string PropertyIdentifier { get; set; }


        /// <summary>
        /// FdWarehouseGUID = WarehouseGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("WarehouseGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("WarehouseGUID")]
        public Guid? WarehouseGUID { get; set; }

        /// <summary>
        /// FdVendorGUID = VendorGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("VendorGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("VendorGUID")]
        public Guid? VendorGUID { get; set; }

        /// <summary>
        /// FdSerialNumber = Serial_Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Serial_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Serial_Number")]
        public string SerialNumber { get; set; }

        /// <summary>
        /// FdPurchaseOrderNumber = Purchase_Order_Number
        /// </summary>
        [Unique.Lib.NPoco.Column("Purchase_Order_Number")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Purchase_Order_Number")]
        public string PurchaseOrderNumber { get; set; }

        /// <summary>
        /// FdSiteGUID = SiteGUID
        /// </summary>
        [Unique.Lib.NPoco.Column("SiteGUID")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("SiteGUID")]
        public Guid? SiteGUID { get; set; }

        /// <summary>
        /// FdItemStatus = Item_Status
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Status")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Status")]
        public byte ItemStatus { get; set; }

        /// <summary>
        /// FdTotalQuantityAvailable = Total_Quantity_Available
        /// </summary>
        [Unique.Lib.NPoco.Column("Total_Quantity_Available")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Total_Quantity_Available")]
        public decimal? TotalQuantityAvailable { get; set; }
            
        /// <summary>
        /// FdRack = Rack
        /// </summary>
        [Unique.Lib.NPoco.Column("Rack")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Rack")]
        public string Rack { get; set; }

        /// <summary>
        /// FdShelf = Shelf
        /// </summary>
        [Unique.Lib.NPoco.Column("Shelf")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Shelf")]
        public string Shelf { get; set; }

        /// <summary>
        /// FdBin = Bin
        /// </summary>
        [Unique.Lib.NPoco.Column("Bin")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Bin")]
        public string Bin { get; set; }

        /// <summary>
        /// FdItemInformation1 = Item_Information_1
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Information_1")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_1")]
        public string ItemInformation1 { get; set; }

        /// <summary>
        /// FdItemInformation2 = Item_Information_2
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Information_2")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_2")]
        public string ItemInformation2 { get; set; }

        /// <summary>
        /// FdItemInformation3 = Item_Information_3
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Information_3")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_3")]
        public string ItemInformation3 { get; set; }

        /// <summary>
        /// FdItemInformation4 = Item_Information_4
        /// </summary>
        [Unique.Lib.NPoco.Column("Item_Information_4")]
        [Unique.Utilities.DTO.Reflection.ColumnAttribute("Item_Information_4")]
        public string ItemInformation4 { get; set; }

        /// <summary>
        /// Returns a shallow copy made by MemberwiseClone. Every property here is a value type, a
        /// nullable value type or a string, and strings cannot be changed in place. So a caller can
        /// edit the copy, for example setting ItemStatus or Rack, and the original keeps its
        /// values. If a property of a mutable reference type, such as a list, is ever added, the
        /// copy and the original would share that object. That property would then need its own
        /// copying here.
        /// </summary>
        public DTOBasic Copy()
        {
            // The cast is needed because MemberwiseClone returns object. The clone keeps the
            // runtime type of the instance, and DTOBasic is not sealed. So calling Copy on an
            // instance of a derived class gives an object of that derived class with all its
            // fields copied, typed here as DTOBasic.
            return (DTOBasic)this.MemberwiseClone();
        }
    } // class DTOBasic


    //============================================================================
    //	CommonQuery for 
    //============================================================================
    /// <summary>
    /// Query class
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    } //class Query


} //namespace DTO.EquipmentServiceItemAvailability

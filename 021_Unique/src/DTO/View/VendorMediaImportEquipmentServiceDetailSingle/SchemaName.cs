/*
 * Maps the VendorMediaImportEquipmentServiceDetailSingle view. SchemaName returns each column
 * name, optionally prefixed with the view name; DTOBasic holds one row, with properties tied to
 * the same names by paired Column attributes; and Query binds the shared CommonQuery base to that
 * row type. The column strings are written separately in the methods and in the attributes, so a
 * renamed column must be changed in both places. Unlike the call-type view, this row has no GUID
 * column, and DTOBasic implements only IDTOBase, not GUIDField.
 */
namespace Unique.DTO.View.VendorMediaImportEquipmentServiceDetailSingle
{
    using System;
    using Unique.CoreBase.DTO;
    using Unique.Lib.NPoco;
    using Unique.Utilities.DTO.Reflection;

    /// <summary>
    /// Column lookups need an instance, but the class keeps no state, so any instance gives the
    /// same results.
    /// </summary>
    public class SchemaName
    {
        public string TableOrViewName() => "VendorMediaImportEquipmentServiceDetailSingle";
        /// <summary>
        /// FnItemNumberorName(true) returns
        /// VendorMediaImportEquipmentServiceDetailSingle.Item_Number_or_Name, which is the view
        /// name and a dot before the bare column.
        /// </summary>
        public string FnItemNumberorName(bool includeTableName = false)
        {
            string returnStr = "Item_Number_or_Name";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnEquipmentorServiceType(bool includeTableName = false)
        {
            string returnStr = "Equipment_or_Service_Type";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnEquipmentorServiceName(bool includeTableName = false)
        {
            string returnStr = "Equipment_or_Service_Name";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnPartName(bool includeTableName = false)
        {
            string returnStr = "Part_Name";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// Install_Date is the only date column that DTOBasic holds as a non-nullable DateTime;
        /// Delete_Date, Bill_From_Date and Bill_To_Date are nullable.
        /// </summary>
        public string FnInstallDate(bool includeTableName = false)
        {
            string returnStr = "Install_Date";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnDeleteDate(bool includeTableName = false)
        {
            string returnStr = "Delete_Date";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// Quantity, Amount_Billed and One_Time_Cost are all read into nullable decimals in
        /// DTOBasic.
        /// </summary>
        public string FnQuantity(bool includeTableName = false)
        {
            string returnStr = "Quantity";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnAmountBilled(bool includeTableName = false)
        {
            string returnStr = "Amount_Billed";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnOneTimeCost(bool includeTableName = false)
        {
            string returnStr = "One_Time_Cost";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnSerialNumber(bool includeTableName = false)
        {
            string returnStr = "Serial_Number";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnLocation(bool includeTableName = false)
        {
            string returnStr = "Location";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnBillFromDate(bool includeTableName = false)
        {
            string returnStr = "Bill_From_Date";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnBillToDate(bool includeTableName = false)
        {
            string returnStr = "Bill_To_Date";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnVendorEquipmentName(bool includeTableName = false)
        {
            string returnStr = "Vendor_Equipment_Name";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        /// <summary>
        /// The three GUID columns at the end are the only GUID columns of this view, and all three
        /// are nullable in DTOBasic.
        /// </summary>
        public string FnVendorMediaImportProjectGUID(bool includeTableName = false)
        {
            string returnStr = "VendorMediaImportProjectGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnVendorMediaImportPrjFileGUID(bool includeTableName = false)
        {
            string returnStr = "VendorMediaImportPrjFileGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
        public string FnVendorMediaImportPrjGroupGUID(bool includeTableName = false)
        {
            string returnStr = "VendorMediaImportPrjGroupGUID";
            if(includeTableName)
                returnStr = "VendorMediaImportEquipmentServiceDetailSingle." + returnStr;
            return returnStr;
        }
    } // End Schema

    /// <summary>
    /// ExplicitColumns makes NPoco map only the properties that have its Column attribute, so a new
    /// property needs that attribute to be read from the view; the Reflection Column attribute
    /// repeats the same name.
    /// </summary>
    [Serializable]
    [TableOrView("VendorMediaImportEquipmentServiceDetailSingle")]
    [TableName("VendorMediaImportEquipmentServiceDetailSingle")]
    [ExplicitColumns]
    public class DTOBasic: IDTOBase 
    { 
        /// <summary>
        /// Property names drop the underscores of the column names; the attribute strings, not the
        /// property names, decide which column each property reads.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Item_Number_or_Name")]
        [Unique.Lib.NPoco.Column("Item_Number_or_Name")]
        public string ItemNumberorName { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Type")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Type")]
        public string EquipmentorServiceType { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Equipment_or_Service_Name")]
        [Unique.Lib.NPoco.Column("Equipment_or_Service_Name")]
        public string EquipmentorServiceName { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Part_Name")]
        [Unique.Lib.NPoco.Column("Part_Name")]
        public string PartName { get; set; } 
        /// <summary>
        /// InstallDate cannot hold null, unlike DeleteDate below, so each row is expected to carry
        /// an install date.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Install_Date")]
        [Unique.Lib.NPoco.Column("Install_Date")]
        public DateTime InstallDate { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Delete_Date")]
        [Unique.Lib.NPoco.Column("Delete_Date")]
        public DateTime? DeleteDate { get; set; } 
        /// <summary>
        /// The three amounts use decimal?, so a missing value stays null instead of reading as
        /// zero.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Quantity")]
        [Unique.Lib.NPoco.Column("Quantity")]
        public decimal? Quantity { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Amount_Billed")]
        [Unique.Lib.NPoco.Column("Amount_Billed")]
        public decimal? AmountBilled { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("One_Time_Cost")]
        [Unique.Lib.NPoco.Column("One_Time_Cost")]
        public decimal? OneTimeCost { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Serial_Number")]
        [Unique.Lib.NPoco.Column("Serial_Number")]
        public string SerialNumber { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Location")]
        [Unique.Lib.NPoco.Column("Location")]
        public string Location { get; set; } 
        /// <summary>
        /// BillFromDate and BillToDate are separate nullable dates, and either may be null on its
        /// own.
        /// </summary>
        [Unique.Utilities.DTO.Reflection.Column("Bill_From_Date")]
        [Unique.Lib.NPoco.Column("Bill_From_Date")]
        public DateTime? BillFromDate { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Bill_To_Date")]
        [Unique.Lib.NPoco.Column("Bill_To_Date")]
        public DateTime? BillToDate { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("Vendor_Equipment_Name")]
        [Unique.Lib.NPoco.Column("Vendor_Equipment_Name")]
        public string VendorEquipmentName { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportProjectGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportProjectGUID")]
        public Guid? VendorMediaImportProjectGUID { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjFileGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjFileGUID")]
        public Guid? VendorMediaImportPrjFileGUID { get; set; } 
        [Unique.Utilities.DTO.Reflection.Column("VendorMediaImportPrjGroupGUID")]
        [Unique.Lib.NPoco.Column("VendorMediaImportPrjGroupGUID")]
        public Guid? VendorMediaImportPrjGroupGUID { get; set; } 

        /// <summary>
        /// Copy returns a shallow MemberwiseClone. The properties are strings, dates, decimals and
        /// GUIDs, so setting a property on the copy does not change the original.
        /// </summary>
        public DTOBasic Copy() { return (DTOBasic)this.MemberwiseClone();}

    } // End DTOBasic

    /// <summary>
    /// Query adds no members; it only fixes the type argument of CommonQuery to this DTOBasic.
    /// </summary>
    public class Query : Unique.CoreBase.Root.DAOCore.DAODataCommand.CommonQuery<DTOBasic>
    {
    }

} // End TableDef

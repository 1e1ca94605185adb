namespace Unique.DTO.View.EquipmentServiceItemImportLookup
{
    /// <summary>
    /// These names are compiled into callers. Change them together with the view and with the
    /// Column literals in DTOBasic, then rebuild.
    /// </summary>
    public class SchemaDef
    {
        ///<summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemImportLookup";

        ///<summary>Use for npocoexpression</summary>
        public const string FdGUID = "GUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentName = "Equipment_Name";

        ///<summary>Use for npocoexpression</summary>
        public const string FdPartNumber = "Part_Number";

        ///<summary>Use for npocoexpression</summary>
        public const string FdSerialNumber = "Serial_Number";

        ///<summary>Use for npocoexpression</summary>
        public const string FdBillableItemSite = "BillableItemSite";

        
    }
}

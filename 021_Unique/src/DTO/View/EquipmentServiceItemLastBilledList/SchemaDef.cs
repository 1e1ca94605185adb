namespace Unique.DTO.View.EquipmentServiceItemLastBilledList
{
    /// <summary>
    /// These names are const, so callers compile the text in. After renaming a view column, rebuild
    /// every assembly that reads them.
    /// </summary>
    public class SchemaDef
    {
        ///<summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemLastBilledList";

        ///<summary>Use for npocoexpression</summary>
        public const string FdGUID = "GUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdDeleteDate = "Delete_Date";

        ///<summary>Use for npocoexpression</summary>
        public const string FdLastBillDate = "Last_Bill_Date";

        ///<summary>Use for npocoexpression</summary>
        public const string FdLastRunDate = "Last_Run_Date";

        
    }
}

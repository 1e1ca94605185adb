namespace Unique.DTO.View.EquipmentServiceItemDropdown
{
    /// <summary>
    /// These names are const and compiled into callers, so rebuild them after a change. Keep each
    /// name in step with its Column literal in DTOBasic.
    /// </summary>
    public class SchemaDef
    {
        ///<summary>Use for npocoexpression</summary>
         public const string TableOrViewName = "EquipmentServiceItemDropdown";

        ///<summary>Use for npocoexpression</summary>
        public const string FdGUID = "GUID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdEquipmentorServiceID = "Equipment_or_Service_ID";

        ///<summary>Use for npocoexpression</summary>
        public const string FdSerialNumber = "Serial_Number";

        ///<summary>Use for npocoexpression</summary>
        public const string FdPropertyIdentifier = "Property_Identifier";

        ///<summary>Use for npocoexpression</summary>
        public const string FdBilledAssignmentGUID = "BilledAssignmentGUID";
    }
}

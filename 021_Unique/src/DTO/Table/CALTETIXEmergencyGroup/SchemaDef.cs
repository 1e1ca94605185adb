/*
 * Names the CALTETIXEmergencyGroup table and its five columns for the DTOBasic attributes and
 * SchemaName; being const, the values are compiled into each caller.
 */
namespace Unique.DTO.Table.CALTETIXEmergencyGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CALTETIXEmergencyGroup";

// Table fields
        public const string FdGUID = "GUID";
        public const string FdSwitchGUID = "SwitchGUID";
        public const string FdCALTETIXEmergencyGroupName = "CALTETIX_Emergency_Group_Name";
        public const string FdCALTETIXEmergencyGroupNumber = "CALTETIX_Emergency_Group_Number";
        public const string FdCALTETIXEmergencyGroupCallerId = "CALTETIX_Emergency_Group_CallerId";
// View fields
    }
}

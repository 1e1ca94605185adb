/*
 * Compile-time column names for CALTETIXPickupGroup, each equal to the matching DTOBasic Column
 * attribute and SchemaName method result.
 */
namespace Unique.DTO.Table.CALTETIXPickupGroup
{
    public class SchemaDef
    {
        public const string TableOrViewName = "CALTETIXPickupGroup";
        
        public const string FdGUID = "GUID";
         
        public const string FdSwitchGUID = "SwitchGUID";
         
        public const string FdCALTETIXPickupGroupName = "CALTETIX_Pickup_Group_Name";
         
    }
}

/*
 * Compile-time constants for the Cisco_Data_Change table and its seven columns; each value must
 * equal the matching DTOBasic attribute and SchemaName string, including the SwitchGuid spelling.
 */
using Unique.DTO;

namespace Unique.DTO.Table.CiscoDataChange
{
    public class SchemaDef
    {
        public const string TableOrViewName = @"Cisco_Data_Change";

        public const string FdGUID = "GUID";
        public const string FdSwitchGuid = "SwitchGuid";
        public const string FdLastUpdateDate = "Last_Update_Date";
        public const string FdQueueId = "Queue_Id";
        public const string FdFirstChangeId = "First_Change_Id";
        public const string FdLastChangeId = "Last_Change_Id";
        public const string FdNextStartChangeId = "Next_Start_Change_Id";
    }
}
